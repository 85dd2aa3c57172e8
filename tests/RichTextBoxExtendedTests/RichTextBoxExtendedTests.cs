/*
 * xUnit tests that show the editor in a topmost form, fill it with "hello world" and select
 * "hello". Each test then presses toolbar buttons or menu items and checks the box's text,
 * formatting or the control's events. Buttons are found by tooltip name. Clicks go through the
 * toolbar's protected OnButtonClick, invoked by reflection, so the control's ButtonClick handler
 * runs as for a real click. File dialogs are answered by a timer that types a file name into the
 * modal dialog.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;
using Editor = RichTextBoxExtended.RichTextBoxExtended;
using RichTextBoxExtended;

public class RichTextBoxExtendedTests : IDisposable
{
    /// <summary>
    /// Topmost and placed on screen, because the mouse test moves the real cursor over it.
    /// </summary>
    private readonly Form host = new Form { StartPosition = FormStartPosition.Manual, Location = new Point(20, 470), Size = new Size(600, 300), TopMost = true };
    private readonly Editor editor = new Editor { Dock = DockStyle.Fill, StampColor = Color.Blue, StampAction = StampActions.EditedBy };

    public RichTextBoxExtendedTests()
    {
        host.Controls.Add(editor);
        host.Show();
        // Lets the shown form process its pending messages before text is set and selected.
        Application.DoEvents();
        editor.RichTextBox.Text = "hello world";
        editor.RichTextBox.Select(0, 5);
    }

    public void Dispose()
    {
        host.Dispose();
    }

    private ToolBarButton Button(string name)
    {
        return editor.Toolbar.Buttons.Cast<ToolBarButton>().Single(b => b.ToolTipText == name);
    }

    private void Click(string name)
    {
        // Raising ButtonClick through the protected method avoids needing screen coordinates of
        // the button.
        typeof(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(editor.Toolbar, new object[] { new ToolBarButtonClickEventArgs(Button(name)) });
    }

    private void Pick(string button, string item)
    {
        Button(button).DropDownMenu.MenuItems.Cast<MenuItem>().Single(m => m.Text == item).PerformClick();
    }

    /// <summary>Answers the next file dialog that opens with the file name given, as a user types it.</summary>
    private static void AnswerNextFileDialog(string fileName)
    {
        // This must be started before the Click that opens the dialog. ShowDialog blocks, but its
        // message loop still runs the timer ticks.
        Timer timer = new Timer { Interval = 200 };
        timer.Tick += (s, e) =>
        {
            Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
            if (dialog == null) return;
            // The timer disposes itself once a modal form is found, so it answers only one dialog.
            timer.Dispose();
            dialog.ActiveControl.Text = fileName;
            ((Button)dialog.AcceptButton).PerformClick();
        };
        timer.Start();
    }

    [Fact]
    public void StyleButtonsToggleAndJustifyButtonsAlign()
    {
        // XOR toggling: Bold then Italic gives Bold|Italic. A second Bold removes only Bold, and
        // Underline and Strikeout then join Italic.
        Click("Bold");
        Click("Italic");
        Assert.Equal(FontStyle.Bold | FontStyle.Italic, editor.RichTextBox.SelectionFont.Style);
        Click("Bold");
        Click("Underline");
        Click("Strikeout");
        Assert.Equal(FontStyle.Italic | FontStyle.Underline | FontStyle.Strikeout, editor.RichTextBox.SelectionFont.Style);
        Click("Center");
        Assert.Equal(HorizontalAlignment.Center, editor.RichTextBox.SelectionAlignment);
        Click("Right");
        Assert.Equal(HorizontalAlignment.Right, editor.RichTextBox.SelectionAlignment);
        Click("Left");
        Assert.Equal(HorizontalAlignment.Left, editor.RichTextBox.SelectionAlignment);
    }

    [Fact]
    public void FontSizeAndColorMenusSetTheSelection()
    {
        string family = FontFamily.Families.Last().Name;
        Pick("Font", family);
        Pick("Font Size", "24");
        Pick("Color", "Red");
        // Colors are compared by ARGB because Color equality also compares names.
        Assert.Equal(family, editor.RichTextBox.SelectionFont.FontFamily.Name);
        Assert.Equal(24, editor.RichTextBox.SelectionFont.Size);
        Assert.Equal(Color.Red.ToArgb(), editor.RichTextBox.SelectionColor.ToArgb());
    }

    [Fact]
    public void ClipboardAndUndoButtonsEditTheText()
    {
        // Trace: cutting "hello" leaves " world", Undo restores it and Redo cuts again. Pasting at
        // the end gives " worldhello". Copying "world" at 1..5 and pasting at 0 gives "world
        // world".
        Click("Cut");
        Assert.Equal(" world", editor.RichTextBox.Text);
        Click("Undo");
        Assert.Equal("hello world", editor.RichTextBox.Text);
        Click("Redo");
        Assert.Equal(" world", editor.RichTextBox.Text);
        editor.RichTextBox.Select(editor.RichTextBox.TextLength, 0);
        Click("Paste");
        Assert.StartsWith(" worldhello", editor.RichTextBox.Text);
        editor.RichTextBox.Select(1, 5);
        Click("Copy");
        editor.RichTextBox.Select(0, 0);
        Click("Paste");
        Assert.StartsWith("world world", editor.RichTextBox.Text);
    }

    [Fact]
    public void SaveAndOpenRoundTripAFile()
    {
        // A fresh GUID name in the temp folder keeps runs from colliding. The file is deleted at
        // the end.
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".rtf");
        AnswerNextFileDialog(path);
        Click("Save");
        Assert.True(File.Exists(path));
        editor.RichTextBox.Text = "";
        AnswerNextFileDialog(path);
        Click("Open");
        // TrimEnd allows for trailing line breaks after the RTF is loaded back.
        Assert.Equal("hello world", editor.RichTextBox.Text.TrimEnd());
        File.Delete(path);
    }

    [Fact]
    public void StampInsertsWhatItsFlagsNameInTheStampColor()
    {
        editor.RichTextBox.Text = "";
        Click("Stamp");
        Assert.Equal("Edited by " + Environment.UserName, editor.RichTextBox.Text);
        editor.RichTextBox.Select(0, 1);
        // The first stamped character must carry the StampColor set in the field initializer.
        Assert.Equal(Color.Blue.ToArgb(), editor.RichTextBox.SelectionColor.ToArgb());

        editor.RichTextBox.Text = "";
        editor.StampAction = StampActions.DateTime;
        Click("Stamp");
        // DateTime.Parse throws on unparseable text, so it serves as the assertion.
        DateTime.Parse(editor.RichTextBox.Text);

        editor.RichTextBox.Text = "";
        editor.StampAction = StampActions.EditedBy | StampActions.DateTime;
        Click("Stamp");
        Assert.StartsWith("Edited by " + Environment.UserName + " ", editor.RichTextBox.Text);
        DateTime.Parse(editor.RichTextBox.Text.Substring(("Edited by " + Environment.UserName + " ").Length));

        editor.RichTextBox.Text = "";
        editor.StampAction = StampActions.Custom;
        Click("Stamp");
        Assert.Equal("", editor.RichTextBox.Text);
    }

    [Fact]
    public void ShowPropertiesHideTheirButtons()
    {
        editor.ShowBold = false;
        editor.ShowStamp = false;
        Assert.False(Button("Bold").Visible);
        Assert.False(Button("Stamp").Visible);
        Assert.True(Button("Italic").Visible);
        // ShowToolBarText copies each tooltip name into the button text.
        editor.ShowToolBarText = true;
        Assert.Equal("Italic", Button("Italic").Text);
    }

    [Fact]
    public void TextAndMouseEventsReachAHandler()
    {
        string seen = "";
        editor.TextChanged += (s, e) => seen += "text ";
        editor.MouseEntered += (s, e) => seen += "entered ";
        editor.MouseLeft += (s, e) => seen += "left ";
        editor.RichTextBox.AppendText("!");
        // Into the box raises "entered". Moving to the toolbar stays inside and adds nothing, and
        // going outside the host raises "left".
        Cursor.Position = editor.RichTextBox.PointToScreen(new Point(20, 20));
        Pump();
        Cursor.Position = editor.Toolbar.PointToScreen(new Point(5, 5));
        Pump();
        Cursor.Position = host.PointToScreen(new Point(host.Width + 50, host.Height + 50));
        Pump();
        Assert.Equal("text entered left ", seen);
    }

    private static void Pump()
    {
        // Twenty rounds of DoEvents with 10 ms sleeps give the cursor's enter and leave messages
        // time to arrive and be handled.
        for (int i = 0; i < 20; i++)
        {
            Application.DoEvents();
            System.Threading.Thread.Sleep(10);
        }
    }
}
