/*
 * A user control that stacks a formatting toolbar over a RichTextBox. Each button acts on the
 * box's current selection or caret. Toolbar_ButtonClick matches the clicked button by reference
 * and either acts at once or opens that button's drop-down menu, whose items apply a font family,
 * size or color. Most public properties forward to the inner box or to a button's visibility. The
 * inner box's TextChanged and the mouse crossing the control's outer edge are surfaced as events
 * of the control itself.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace RichTextBoxExtended
{
    /// <summary>
    /// A rich text box under a formatting toolbar. Each button works on the box's selection or caret.
    /// </summary>
    public class RichTextBoxExtended : UserControl
    {
        /// <summary>
        /// Sizes are in points. Each becomes a menu item whose text is the number's ToString, such
        /// as "24".
        /// </summary>
        private static readonly float[] fontSizes = { 8, 9, 10, 11, 12, 14, 16, 18, 20, 24, 28, 36, 48, 72 };
        /// <summary>
        /// Menu items are labelled with Color.Name, for example "Red".
        /// </summary>
        private static readonly Color[] colors = { Color.Black, Color.Red, Color.Green, Color.Blue, Color.Yellow, Color.Orange, Color.Purple, Color.Gray, Color.White };

        private readonly RichTextBox rtb = new RichTextBox();
        private readonly ToolBar tb = new ToolBar();
        /// <summary>
        /// The click handler tells these apart by reference, so each must hold the exact instance
        /// added to the toolbar.
        /// </summary>
        private readonly ToolBarButton tbbBold, tbbItalic, tbbUnderline, tbbStrikeout, tbbLeft, tbbCenter, tbbRight,
            tbbFont, tbbFontSize, tbbColor, tbbCut, tbbCopy, tbbPaste, tbbUndo, tbbRedo, tbbOpen, tbbSave, tbbStamp;
        /// <summary>
        /// The inside or outside state last reported. It starts false, so the first check that
        /// finds the cursor inside raises MouseEntered.
        /// </summary>
        private bool mouseInside;

        public event EventHandler MouseEntered;
        public event EventHandler MouseLeft;

        public RichTextBoxExtended()
        {
            tb.ImageList = new ImageList();
            tb.ImageList.Images.Add(new Bitmap(16, 16)); // the buttons' art is missing: a blank placeholder
            // Buttons appear left to right in this order. The name given becomes the tooltip,
            // which ShowToolBarText and lookups by name rely on.
            tbbBold = AddButton("Bold");
            tbbItalic = AddButton("Italic");
            tbbUnderline = AddButton("Underline");
            tbbStrikeout = AddButton("Strikeout");
            tbbLeft = AddButton("Left");
            tbbCenter = AddButton("Center");
            tbbRight = AddButton("Right");
            tbbFont = AddButton("Font");
            tbbFontSize = AddButton("Font Size");
            tbbColor = AddButton("Color");
            tbbCut = AddButton("Cut");
            tbbCopy = AddButton("Copy");
            tbbPaste = AddButton("Paste");
            tbbUndo = AddButton("Undo");
            tbbRedo = AddButton("Redo");
            tbbOpen = AddButton("Open");
            tbbSave = AddButton("Save");
            tbbStamp = AddButton("Stamp");

            tbbFont.DropDownMenu = new ContextMenu();
            foreach (FontFamily family in FontFamily.Families)
            {
                string name = family.Name;
                // The size is read when the item is clicked, not when it is built, so only the
                // family changes and the current size and style stay.
                tbbFont.DropDownMenu.MenuItems.Add(name, (s, e) => SetSelectionFont(name, SelectionFont.Size));
            }
            tbbFontSize.DropDownMenu = new ContextMenu();
            foreach (float size in fontSizes)
                tbbFontSize.DropDownMenu.MenuItems.Add(size.ToString(), (s, e) => SetSelectionFont(SelectionFont.FontFamily.Name, size));
            tbbColor.DropDownMenu = new ContextMenu();
            foreach (Color color in colors)
                tbbColor.DropDownMenu.MenuItems.Add(color.Name, (s, e) => rtb.SelectionColor = color);
            // Only these three get a drop-down menu, and the click handler uses that to route
            // them.
            foreach (ToolBarButton button in new[] { tbbFont, tbbFontSize, tbbColor })
                button.Style = ToolBarButtonStyle.DropDownButton;

            tb.ButtonClick += Toolbar_ButtonClick;
            rtb.Dock = DockStyle.Fill;
            // Re-raises edits in the inner box as this control's own TextChanged.
            rtb.TextChanged += (s, e) => OnTextChanged(e);
            // The toolbar is added last, so it sits behind the box in the z-order and is docked
            // first, at its default top position. The filled box then takes the remaining space.
            Controls.Add(rtb);
            Controls.Add(tb);
            // Entering a child raises MouseLeave on the parent, so all three report to CheckMouse,
            // which decides from the cursor position.
            foreach (Control part in new Control[] { this, rtb, tb })
            {
                part.MouseEnter += CheckMouse;
                part.MouseLeave += CheckMouse;
            }
        }

        public RichTextBox RichTextBox { get { return rtb; } }
        public ToolBar Toolbar { get { return tb; } }

        public bool AcceptsTab { get { return rtb.AcceptsTab; } set { rtb.AcceptsTab = value; } }
        public bool AutoWordSelection { get { return rtb.AutoWordSelection; } set { rtb.AutoWordSelection = value; } }
        public bool DetectURLs { get { return rtb.DetectUrls; } set { rtb.DetectUrls = value; } }
        public bool ReadOnly { get { return rtb.ReadOnly; } set { rtb.ReadOnly = value; } }

        public bool ShowBold { get { return tbbBold.Visible; } set { tbbBold.Visible = value; } }
        public bool ShowItalic { get { return tbbItalic.Visible; } set { tbbItalic.Visible = value; } }
        public bool ShowUnderline { get { return tbbUnderline.Visible; } set { tbbUnderline.Visible = value; } }
        public bool ShowStrikeout { get { return tbbStrikeout.Visible; } set { tbbStrikeout.Visible = value; } }
        public bool ShowLeftJustify { get { return tbbLeft.Visible; } set { tbbLeft.Visible = value; } }
        public bool ShowCenterJustify { get { return tbbCenter.Visible; } set { tbbCenter.Visible = value; } }
        public bool ShowRightJustify { get { return tbbRight.Visible; } set { tbbRight.Visible = value; } }
        public bool ShowFont { get { return tbbFont.Visible; } set { tbbFont.Visible = value; } }
        public bool ShowFontSize { get { return tbbFontSize.Visible; } set { tbbFontSize.Visible = value; } }
        public bool ShowColors { get { return tbbColor.Visible; } set { tbbColor.Visible = value; } }
        public bool ShowCut { get { return tbbCut.Visible; } set { tbbCut.Visible = value; } }
        public bool ShowCopy { get { return tbbCopy.Visible; } set { tbbCopy.Visible = value; } }
        public bool ShowPaste { get { return tbbPaste.Visible; } set { tbbPaste.Visible = value; } }
        public bool ShowUndo { get { return tbbUndo.Visible; } set { tbbUndo.Visible = value; } }
        public bool ShowRedo { get { return tbbRedo.Visible; } set { tbbRedo.Visible = value; } }
        public bool ShowOpen { get { return tbbOpen.Visible; } set { tbbOpen.Visible = value; } }
        public bool ShowSave { get { return tbbSave.Visible; } set { tbbSave.Visible = value; } }
        public bool ShowStamp { get { return tbbStamp.Visible; } set { tbbStamp.Visible = value; } }

        /// <summary>
        /// The buttons show their names as text.
        /// </summary>
        public bool ShowToolBarText
        {
            // Only the first button is checked. An empty toolbar reads as false.
            get { return tb.Buttons.Count > 0 && tb.Buttons[0].Text != ""; }
            set
            {
                // Turning text on copies each button's tooltip name into its Text, and turning it
                // off clears it.
                foreach (ToolBarButton button in tb.Buttons)
                    button.Text = value ? button.ToolTipText : "";
            }
        }

        public StampActions StampAction { get; set; } = StampActions.EditedBy;
        public Color StampColor { get; set; } = Color.Black;

        /// <summary>
        /// When the box reports no single font for the selection (null), the control's base Font
        /// stands in.
        /// </summary>
        private Font SelectionFont { get { return rtb.SelectionFont ?? rtb.Font; } }

        private ToolBarButton AddButton(string name)
        {
            // All buttons share image 0, the only image in the list.
            ToolBarButton button = new ToolBarButton { ToolTipText = name, ImageIndex = 0 };
            tb.Buttons.Add(button);
            return button;
        }

        private void SetSelectionFont(string family, float size)
        {
            // Keeps the current style, for example bold stays bold after a family or size change.
            rtb.SelectionFont = new Font(family, size, SelectionFont.Style);
        }

        private void ToggleStyle(FontStyle style)
        {
            Font font = SelectionFont;
            // XOR flips just one flag. Bold|Italic ^ Bold gives Italic, and Italic ^ Bold gives
            // Bold|Italic.
            rtb.SelectionFont = new Font(font, font.Style ^ style);
        }

        private void Toolbar_ButtonClick(object sender, ToolBarButtonClickEventArgs e)
        {
            ToolBarButton button = e.Button;
            // Style and alignment buttons are checked first. Any other button with a menu, which
            // can only be Font, Font Size or Color, then shows that menu. Buttons without a menu
            // fall through to the remaining actions.
            if (button == tbbBold) ToggleStyle(FontStyle.Bold);
            else if (button == tbbItalic) ToggleStyle(FontStyle.Italic);
            else if (button == tbbUnderline) ToggleStyle(FontStyle.Underline);
            else if (button == tbbStrikeout) ToggleStyle(FontStyle.Strikeout);
            else if (button == tbbLeft) rtb.SelectionAlignment = HorizontalAlignment.Left;
            else if (button == tbbCenter) rtb.SelectionAlignment = HorizontalAlignment.Center;
            else if (button == tbbRight) rtb.SelectionAlignment = HorizontalAlignment.Right;
            else if (button.DropDownMenu != null) ((ContextMenu)button.DropDownMenu).Show(tb, new Point(button.Rectangle.Left, button.Rectangle.Bottom));
            else if (button == tbbCut) rtb.Cut();
            else if (button == tbbCopy) rtb.Copy();
            else if (button == tbbPaste) rtb.Paste();
            else if (button == tbbUndo) rtb.Undo();
            else if (button == tbbRedo) rtb.Redo();
            else if (button == tbbOpen) OpenFile();
            else if (button == tbbSave) SaveFile();
            else if (button == tbbStamp) Stamp();
        }

        private void OpenFile()
        {
            // Cancelling the dialog leaves the text unchanged.
            using (OpenFileDialog dialog = new OpenFileDialog { Filter = "Rich Text Files|*.rtf|All Files|*.*" })
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    rtb.LoadFile(dialog.FileName);
        }

        private void SaveFile()
        {
            // DefaultExt appends .rtf when the typed name has no extension.
            using (SaveFileDialog dialog = new SaveFileDialog { Filter = "Rich Text Files|*.rtf", DefaultExt = "rtf" })
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    rtb.SaveFile(dialog.FileName, RichTextBoxStreamType.RichText);
        }

        /// <summary>
        /// Custom has no text of its own, so it adds nothing.
        /// </summary>
        private void Stamp()
        {
            string stamp = "";
            // Flags are tested one at a time, so both can apply. EditedBy alone gives "Edited by
            // <user>", and both give "Edited by <user> <now>".
            if ((StampAction & StampActions.EditedBy) != 0)
                stamp = "Edited by " + Environment.UserName;
            if ((StampAction & StampActions.DateTime) != 0)
                stamp = (stamp + " " + DateTime.Now).TrimStart();
            // The color is set before inserting so the inserted text takes it. An empty stamp
            // still replaces any selected text with nothing.
            rtb.SelectionColor = StampColor;
            rtb.SelectedText = stamp;
        }

        /// <summary>
        /// Raises MouseEntered and MouseLeft as the mouse crosses the control's edge, the box and
        /// the toolbar included.
        /// </summary>
        private void CheckMouse(object sender, EventArgs e)
        {
            // The cursor is tested against this control's own client area, so moving between box
            // and toolbar counts as staying inside.
            bool inside = ClientRectangle.Contains(PointToClient(Cursor.Position));
            if (inside == mouseInside)
                return;
            mouseInside = inside;
            // Fires only on a change of state, so repeated enter and leave messages from the
            // children raise nothing.
            EventHandler handler = inside ? MouseEntered : MouseLeft;
            if (handler != null)
                handler(this, EventArgs.Empty);
        }
    }
}
