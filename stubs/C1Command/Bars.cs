// Stand-in for ComponentOne C1Command's outlook bar and toolbar, written from the callers in
// 008_BoardProject (BoardControl): pages switched by their headers, a button per command link.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public class C1ToolBar : Panel
    {
        public C1CommandHolder CommandHolder { get; set; }
        public List<C1CommandLink> CommandLinks { get; } = new List<C1CommandLink>();
        public Color BackHiColor { get; set; }
        public ButtonLookFlags ButtonLookVert { get; set; }
        public bool Horizontal { get; set; } = true;
        public bool Movable { get; set; }

        // The links get their commands after they are added, so the buttons are made when shown.
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            Controls.Clear();
            for (int i = CommandLinks.Count - 1; i >= 0; i--)
            {
                C1CommandLink link = CommandLinks[i];
                C1Command cmd = link.Command;
                if (cmd == null || !cmd.Visible) continue;
                Image img = cmd.Image ?? (cmd.Icon == null ? null : cmd.Icon.ToBitmap());
                Button b = new Button();
                b.Text = link.Text;
                b.Image = img;
                b.TextImageRelation = TextImageRelation.ImageAboveText;
                b.Enabled = cmd.Enabled;
                b.Dock = Horizontal ? DockStyle.Left : DockStyle.Top;
                b.Height = 48;
                b.Click += delegate { cmd.Invoke(); };
                Controls.Add(b);
            }
        }
    }

    public class C1OutPage : Panel
    {
        public const int HeaderHeight = 20;
        public int ImageIndex { get; set; } = -1;

        public C1OutPage() { Padding = new Padding(0, HeaderHeight, 0, 0); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Rectangle r = new Rectangle(0, 0, ClientSize.Width, HeaderHeight);
            ControlPaint.DrawButton(e.Graphics, r, ButtonState.Normal);
            TextRenderer.DrawText(e.Graphics, Text, Font, r, ForeColor);
        }

        // A click on the header opens this page.
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            C1OutBar bar = Parent as C1OutBar;
            if (bar != null && e.Y < HeaderHeight) bar.SelectedIndex = bar.Controls.IndexOf(this);
        }
    }

    public class C1OutBar : Control, ISupportInitialize
    {
        int selectedIndex;
        public ImageList ImageList { get; set; }

        public int SelectedIndex
        {
            get { return selectedIndex; }
            set { selectedIndex = value; PerformLayout(); }
        }

        public void BeginInit() { }
        public void EndInit() { }

        // Headers of the pages up to the open one stack at the top, the others at the bottom;
        // the open page takes the room between.
        protected override void OnLayout(LayoutEventArgs e)
        {
            int n = Controls.Count, h = C1OutPage.HeaderHeight;
            for (int i = 0; i < n; i++)
            {
                Control page = Controls[i];
                page.Visible = true;
                if (i < selectedIndex) page.SetBounds(0, i * h, Width, h);
                else if (i > selectedIndex) page.SetBounds(0, Height - (n - i) * h, Width, h);
                else page.SetBounds(0, i * h, Width, Math.Max(h, Height - (n - 1) * h));
            }
            base.OnLayout(e);
        }
    }
}
