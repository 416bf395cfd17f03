/*
 * Turns mouse input on wired controls and on eight small child panels into moves and resizes of
 * one selected control. WireControl hooks a control's mouse events; a left press selects it
 * through SetSelControl, which puts the handle panels onto it, and records the grab point. The
 * control handlers and the handle handlers share sel, grab and moved, so one press, move and
 * release sequence runs at a time, and a release reports only when the bounds actually changed.
 * For a TranspControl, MAX_SIZE_W and MAX_SIZE_H act as the largest right and bottom coordinates
 * in the parent.
 */
using System.Drawing;
using System.Windows.Forms;

namespace MultiView
{
    /// <summary>
    /// Pick box for the window previews on the canvas. A click on a wired control makes it the
    /// active TranspControl and puts eight grab handles on it; dragging the control moves it,
    /// dragging a handle resizes it (keeping cur_Aspect_ratio when bAspect is set), both within
    /// MAX_SIZE_W/H. Each finished move or resize raises its event once; a handler added twice is
    /// kept once.
    /// </summary>
    public class WindowBox
    {
        /// <summary>
        /// Handle side in pixels; MIN_SIZE, room for two handles, is the smallest width and height
        /// a resize allows before aspect keeping.
        /// </summary>
        const int HANDLE = 7;
        const int MIN_SIZE = 2 * HANDLE;

        private ActiveChanged activeChanged;
        private WindowLocationChanged locationChanged;
        private WindowSizeChanged sizeChanged;

        public event ActiveChanged ActiveChangeEvent
        {
            add { activeChanged -= value; activeChanged += value; }
            remove { activeChanged -= value; }
        }

        public event WindowLocationChanged WindowLocationChangeEvent
        {
            add { locationChanged -= value; locationChanged += value; }
            remove { locationChanged -= value; }
        }

        public event WindowSizeChanged WindowSizeChangeEvent
        {
            add { sizeChanged -= value; sizeChanged += value; }
            remove { sizeChanged -= value; }
        }

        /// <summary>
        /// sel is the control carrying the handles; grab is the pointer position at the last press,
        /// in the pressed control's or handle's own coordinates; moved records whether the bounds
        /// changed since that press.
        /// </summary>
        private Control sel;
        private Panel[] handles = new Panel[8];
        private Point grab;
        private bool moved;

        public WindowBox()
        {
            // Handle i sits at column i % 3 and row i / 3 of the box, the centre (4) left out.
            AnchorStyles[] anchors = { AnchorStyles.Top | AnchorStyles.Left, AnchorStyles.Top, AnchorStyles.Top | AnchorStyles.Right,
                                       AnchorStyles.Left, AnchorStyles.Right,
                                       AnchorStyles.Bottom | AnchorStyles.Left, AnchorStyles.Bottom, AnchorStyles.Bottom | AnchorStyles.Right };
            Cursor[] cursors = { Cursors.SizeNWSE, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeWE, Cursors.SizeWE,
                                 Cursors.SizeNESW, Cursors.SizeNS, Cursors.SizeNWSE };
            // Each handle's Anchor makes it follow its edge or corner while the control is
            // resized, so it stays in place without being repositioned.
            for (int i = 0; i < handles.Length; i++)
            {
                handles[i] = new Panel();
                handles[i].Size = new Size(HANDLE, HANDLE);
                handles[i].BackColor = Color.White;
                handles[i].BorderStyle = BorderStyle.FixedSingle;
                handles[i].Anchor = anchors[i];
                handles[i].Cursor = cursors[i];
                handles[i].Tag = i < 4 ? i : i + 1;
                handles[i].MouseDown += new MouseEventHandler(handle_MouseDown);
                handles[i].MouseMove += new MouseEventHandler(handle_MouseMove);
                handles[i].MouseUp += new MouseEventHandler(handle_MouseUp);
            }
        }

        public void WireControl(Control ctl)
        {
            ctl.Cursor = Cursors.SizeAll;
            ctl.MouseDown += new MouseEventHandler(ctl_MouseDown);
            ctl.MouseMove += new MouseEventHandler(ctl_MouseMove);
            ctl.MouseUp += new MouseEventHandler(ctl_MouseUp);
        }

        /// <summary>
        /// Makes ctl the active window and shows the handles on it, without raising an event.
        /// </summary>
        public void SetSelControl(Control ctl)
        {
            sel = ctl;
            if (ctl.Parent != null)
            {
                foreach (Control c in ctl.Parent.Controls)
                {
                    TranspControl tp = c as TranspControl;
                    if (tp != null) tp.bActive = tp == ctl;
                }
            }
            ctl.BringToFront();
            // x is (Width - 7) * column / 2: for a 100-pixel-wide control, column 1 gives 46 and
            // column 2 gives 93, flush with the right edge. Adding the panels to ctl takes them
            // off the previously selected control.
            for (int i = 0; i < handles.Length; i++)
            {
                int pos = (int)handles[i].Tag;
                handles[i].Location = new Point((ctl.Width - HANDLE) * (pos % 3) / 2, (ctl.Height - HANDLE) * (pos / 3) / 2);
                ctl.Controls.Add(handles[i]);
            }
        }

        public void Remove()
        {
            foreach (Panel h in handles)
            {
                if (h.Parent != null) h.Parent.Controls.Remove(h);
            }
        }

        private void ctl_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left) return;
            SetSelControl((Control)sender);
            // The control moves with the pointer, so this point stays on the same spot of the
            // control for the whole drag.
            grab = e.Location;
            moved = false;
            if (activeChanged != null) activeChanged();
        }

        private void ctl_MouseMove(object sender, MouseEventArgs e)
        {
            Control ctl = (Control)sender;
            if (e.Button != MouseButtons.Left || ctl != sel) return;
            TranspControl tp = ctl as TranspControl;
            // Example: grab at X 10, control at Left 50 and a pointer event at X 14 give 54, a
            // move of 4 pixels.
            int x = ctl.Left + e.X - grab.X;
            int y = ctl.Top + e.Y - grab.Y;
            // drag makes TranspControl paint with its pre-blended opaque colours while moving. The
            // clamp keeps the control inside 0 to MAX_SIZE minus its own size; a control larger
            // than that area is pinned at 0.
            if (tp != null)
            {
                tp.drag = true;
                x = Clamp(x, 0, tp.MAX_SIZE_W - ctl.Width);
                y = Clamp(y, 0, tp.MAX_SIZE_H - ctl.Height);
            }
            // An unchanged position leaves moved as it was, so a click without movement raises no
            // location event.
            if (x == ctl.Left && y == ctl.Top) return;
            ctl.Location = new Point(x, y);
            moved = true;
        }

        private void ctl_MouseUp(object sender, MouseEventArgs e)
        {
            Control ctl = (Control)sender;
            if (ctl != sel) return;
            TranspControl tp = ctl as TranspControl;
            // Clearing drag and invalidating repaints the panel with its translucent fill again.
            if (tp != null && tp.drag)
            {
                tp.drag = false;
                ctl.Invalidate();
            }
            // The final position, in parent coordinates, is reported once per release.
            if (moved && locationChanged != null) locationChanged(ctl.Left, ctl.Top);
            moved = false;
        }

        /// <summary>
        /// No button check is made here; handle_MouseMove ignores everything but the left button.
        /// </summary>
        private void handle_MouseDown(object sender, MouseEventArgs e)
        {
            grab = e.Location;
            moved = false;
        }

        private void handle_MouseMove(object sender, MouseEventArgs e)
        {
            Control h = (Control)sender;
            if (e.Button != MouseButtons.Left || sel == null) return;
            int pos = (int)h.Tag;
            // The handle follows its edge (Anchor), so the offset from the grab point is the
            // pointer's move since the last event.
            int dx = e.X - grab.X;
            int dy = e.Y - grab.Y;
            Rectangle r = sel.Bounds;
            int left = r.Left, top = r.Top, right = r.Right, bottom = r.Bottom;
            // Column 0 moves the left edge and column 2 the right; row 0 moves the top and row 2
            // the bottom; a middle handle leaves its other axis untouched.
            if (pos % 3 == 0) left += dx;
            if (pos % 3 == 2) right += dx;
            if (pos / 3 == 0) top += dy;
            if (pos / 3 == 2) bottom += dy;
            TranspControl tp = sel as TranspControl;
            int max_w = tp != null ? tp.MAX_SIZE_W : int.MaxValue;
            int max_h = tp != null ? tp.MAX_SIZE_H : int.MaxValue;
            // Left and top are clamped first, so the limits for right and bottom use the updated
            // values.
            left = Clamp(left, 0, right - MIN_SIZE);
            top = Clamp(top, 0, bottom - MIN_SIZE);
            right = Clamp(right, left + MIN_SIZE, max_w);
            bottom = Clamp(bottom, top + MIN_SIZE, max_h);
            // Example: at ratio 1.25, a corner drag to width 100 gives a height of (int)(100 /
            // 1.25) = 80, taken off the bottom unless the handle is in the top row.
            if (tp != null && tp.bAspect && tp.cur_Aspect_ratio > 0)
            {
                // An edge handle at top or bottom sets the height, any other the width.
                if (pos == 1 || pos == 7)
                    right = left + (int)((bottom - top) * tp.cur_Aspect_ratio);
                else if (pos / 3 == 0)
                    top = bottom - (int)((right - left) / tp.cur_Aspect_ratio);
                else
                    bottom = top + (int)((right - left) / tp.cur_Aspect_ratio);
            }
            Rectangle n = Rectangle.FromLTRB(left, top, right, bottom);
            // Equal bounds mean the clamps absorbed the whole pointer move.
            if (n == r) return;
            sel.Bounds = n;
            moved = true;
        }

        private void handle_MouseUp(object sender, MouseEventArgs e)
        {
            if (moved && sel != null && sizeChanged != null)
            {
                TranspControl tp = sel as TranspControl;
                // The flag tells handlers whether the new size kept cur_Aspect_ratio.
                sizeChanged(sel.Size, tp != null && tp.bAspect);
            }
            moved = false;
        }

        /// <summary>
        /// Max is applied before min, so min wins when it exceeds max: Clamp(5, 0, -3) gives 0.
        /// </summary>
        private static int Clamp(int v, int min, int max)
        {
            if (v > max) v = max;
            return v < min ? min : v;
        }
    }
}
