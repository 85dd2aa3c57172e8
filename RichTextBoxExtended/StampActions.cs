/*
 * Declares three stamp kinds, each a separate bit, so values can combine bitwise.
 */
using System;
using System.Windows.Forms;

namespace RichTextBoxExtended
{
    public enum StampActions
    {
        EditedBy = 0x01,

        DateTime = 0x02,

        Custom = 0x04
    }
}
