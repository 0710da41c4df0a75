// Stand-in for ComponentOne C1Command, written from the callers in 008_BoardProject (BoardControl):
// commands with Click, links that put a command on a toolbar, and the holder that keeps them.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public enum ButtonLookFlags { Default = 0, Text = 1, Image = 2, TextAndImage = 3 }

    public class ClickEventArgs : EventArgs { }

    public delegate void ClickEventHandler(object sender, ClickEventArgs e);

    public class C1Command : Component
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public Image Image { get; set; }
        public Icon Icon { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public event ClickEventHandler Click;

        // What a click on a button of this command does.
        public void Invoke()
        {
            if (Enabled && Click != null) Click(this, new ClickEventArgs());
        }
    }

    public class C1CommandLink : Component
    {
        string text;
        public C1Command Command { get; set; }
        public ButtonLookFlags ButtonLook { get; set; }
        // An unset text shows the command's own.
        public string Text
        {
            get { return text ?? (Command == null ? null : Command.Text); }
            set { text = value; }
        }
    }

    public class C1CommandHolder : Component, ISupportInitialize
    {
        public List<C1Command> Commands { get; } = new List<C1Command>();
        public Control Owner { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
