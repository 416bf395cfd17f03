/*
 * A user control that stands for one output window on the display panel. It is drawn as a
 * see-through rectangle: the transparent extended style and Opaque style keep WinForms from
 * painting its background. Most changes repaint through the parent's invalidation of the control's
 * bounds. OnPaint blends fill and back colours over the parent colour by opacity while dragging,
 * then draws the border and the window and source labels. Set_Update_Size maps out_win_pixel from
 * output pixels to panel pixels. Update_Aspect_ratio records the ratio a layout asked for.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using CommonLib;

namespace MultiView
{
    public class TranspControl : UserControl
    {
        /// <summary>
        /// OR'd into the extended window style in CreateParams.
        /// </summary>
        int WS_TRANSPARENT = 32;
        /// <summary>
        /// Recomputed from opacity on every paint.
        /// </summary>
        int alpha;
        bool border = false, enab = true;
        Color fillColor = Color.White;
        int opacity = 100;
        string lbl_source;

        /// <summary>
        /// Drawn at the top-left and compared by Pixel_Update with the label from Get_cur_win to
        /// find this window.
        /// </summary>
        public char lbl_win;
        string lbl_win_disable = "Disabled";

        public int layer_index;
        public Scaler link_scaler = new Scaler();
        public bool drag = false;
        public bool bActive = false;
        public int Selected_src_chip = 0;

        public int input_res_H;
        public int input_res_V;

        public int MAX_SIZE_W;
        public int MAX_SIZE_H;

        /// <summary>
        /// Update_Aspect_ratio(true) restores this default.
        /// </summary>
        public double Aspect_ratio_def = 1.25;
        public double cur_Aspect_ratio = 1.25;

        public bool bAspect = false;
        public float border_width = 1.0f;

        /// <summary>
        /// Pixel_Update replaces this with a shared out_win entry.
        /// </summary>
        public Output_Pixel out_win_pixel = new Output_Pixel();

        public TranspControl()
        {
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.SetStyle(ControlStyles.Opaque, true);
            this.BackColor = Color.Transparent;
            InitializeComponent();

        }

        /// <summary>
        /// Sets the field directly and skips the bBorder setter, so border_width stays 1 rather
        /// than 5.
        /// </summary>
        public TranspControl(bool HasBorder)
        {
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.SetStyle(ControlStyles.Opaque, true);
            this.BackColor = Color.Transparent;
            InitializeComponent();
            border = HasBorder;
        }

        /// <summary>
        /// The style bit is added each time the window handle is created.
        /// </summary>
        protected override CreateParams CreateParams
        {
            get
            {
                CreateParams cp = base.CreateParams;
                cp.ExStyle |= WS_TRANSPARENT;
                return cp;
            }
        }

        /// <summary>
        /// Repaints only when the value actually changes.
        /// </summary>
        public bool bEnable
        {
            get
            {
                return enab;
            }
            set
            {
                if (enab != value)
                {
                    enab = value;
                    InvalidateEx();
                }
            }
        }

        /// <summary>
        /// Switching the border on gives a 5-pixel pen and switching it off gives 0.
        /// </summary>
        public bool bBorder
        {
            get
            {
                return border;
            }
            set
            {
                if (border != value)
                {
                    border = value;

                    if (border)
                        border_width = 5f;
                    else
                        border_width = 0f;

                    InvalidateEx();
                }
            }
        }

        /// <summary>
        /// Invalidates the parent area on every set, even when the colour is unchanged.
        /// </summary>
        public Color FillColor
        {
            get
            {
                return fillColor;
            }
            set
            {
                fillColor = value;
                if (Parent != null)
                    Parent.Invalidate(Bounds, true);
            }
        }

        /// <summary>
        /// No repaint here; the new value is used on the next paint as percent × 255 / 100, so 50
        /// gives alpha 127.
        /// </summary>
        public int Opacity
        {
            get
            {
                return opacity;
            }

            set
            {
                opacity = value;
            }

        }

        public string lbl_src
        {
            get
            {
                return lbl_source;
            }

            set
            {
                if (lbl_source != value)
                {
                    lbl_source = value;
                    InvalidateEx();
                }
            }

        }

        #region eventHandle
        protected override void OnParentBackColorChanged(EventArgs e)
        {
            Invalidate();
            base.OnParentBackColorChanged(e);
        }

        protected override void OnBackColorChanged(EventArgs e)
        {
            if (Parent != null)
                Parent.Invalidate(Bounds, true);
            base.OnBackColorChanged(e);
        }

        #endregion

        /// <summary>
        /// Invalidates the parent area under this control together with its children, so what lies
        /// behind is redrawn before this control paints over it.
        /// </summary>
        protected void InvalidateEx()
        {
            if (Parent == null)
                return;
            Rectangle rc = new Rectangle(this.Location, this.Size);
            Parent.Invalidate(rc, true);
        }

        /// <summary>
        /// A disabled control is sent to the back and draws nothing.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            if (!bEnable)
            {
                SendToBack();
            }
            else
            {
                Graphics g = e.Graphics;
                Rectangle r = new Rectangle(0, 0, this.Width - 1, this.Height - 1);
                Color c = Parent.BackColor;
                alpha = opacity * 255 / 100;

                Brush inner, outer;
                Pen border2;

                // While dragging, colours are blended by hand over the parent back colour and then
                // drawn fully opaque. At opacity 50 (alpha 127), a red value of 255 over a parent
                // red of 0 gives 255×127/255 + 0 = 127.
                if (drag)
                {

                    Color col, col2;

                    if (BackColor != Color.Transparent)
                    {
                        int red = BackColor.R * alpha / 255 + c.R * (255 - alpha) / 255;
                        int green = BackColor.G * alpha / 255 + c.G * (255 - alpha) / 255;
                        int blue = BackColor.B * alpha / 255 + c.B * (255 - alpha) / 255;

                        col2 = Color.FromArgb(red, green, blue);
                    }
                    else
                        col2 = c;

                    if (fillColor != Color.Transparent)
                    {
                        int red = fillColor.R * alpha / 255 + c.R * (255 - alpha) / 255;
                        int green = fillColor.G * alpha / 255 + c.G * (255 - alpha) / 255;
                        int blue = fillColor.B * alpha / 255 + c.B * (255 - alpha) / 255;
                        col = Color.FromArgb(red, green, blue);
                    }
                    else
                        col = col2;

                    alpha = 255;

                    inner = new SolidBrush(Color.FromArgb(alpha, col));
                    outer = new SolidBrush(Color.FromArgb(alpha, col2));

                }
                else
                {
                    // Outside dragging, the raw fill and back colours are drawn with the opacity
                    // alpha.
                    Color col = fillColor;
                    inner = new SolidBrush(Color.FromArgb(alpha, col));
                    outer = new SolidBrush(Color.FromArgb(alpha, BackColor));
                }

                border2 = new Pen(ForeColor, border_width);

                // A non-short-circuit OR: the background is filled when a back colour is set or
                // while dragging.
                if (BackColor != Color.Transparent|drag)
                {
                    g.FillRectangle(outer, r);
                }

                // The border goes over the fill, which would otherwise cover its inner half.
                g.DrawRectangle(border2, r);


                if (!enab)
                {
                    using (SolidBrush brush = new SolidBrush(Color.Red))
                    {
                        g.DrawString(lbl_win_disable, new Font("Arial", 10, FontStyle.Bold), brush, this.Size.Width / 2 - 20, 0);
                        BackColor = Color.Transparent;
                        SendToBack();
                    }
                }

                // The window character goes at the top-left and the source text about 20 pixels up
                // and left of the centre.
                using (SolidBrush brush = new SolidBrush(Color.White))
                {
                    g.DrawString(lbl_win.ToString(), new Font("Tahoma", 10), brush, 0, 0);
                    g.DrawString(lbl_src, new Font("Tahoma", 12), brush, this.Size.Width / 2 - 20, this.Size.Height / 2 - 20);
                }
                border2.Dispose();
                inner.Dispose();
                outer.Dispose();
                g.Dispose();
                base.OnPaint(e);
            }

        }

        /// <summary>
        /// Moving the control repaints both its old and new areas through the parent.
        /// </summary>
        private void TranspControl_LocationChanged(object sender, EventArgs e)
        {
            InvalidateEx();
        }

        /// <summary>
        /// Update output window Aspect_ratio
        /// </summary>
        ///

        public void Update_Aspect_ratio(bool bReset)
        {
            // With true, the default ratio is restored and bAspect is set. With false, the ratio
            // comes from the current size, so 200×100 gives 2.0; a zero height leaves the old
            // value.
            if (bReset)
            {
                cur_Aspect_ratio = Aspect_ratio_def;
                bAspect = true;
            }
            else
            {
                bAspect = false;

                if (Height > 0)
                {
                    cur_Aspect_ratio = (double)Width / Height;

                }
            }
        }

        /// <summary>
        /// ForeColor is the border pen colour in OnPaint; with no border it becomes black and the
        /// width 0.
        /// </summary>
        public void setBorder(bool HasBorder, Color board_color)
        {

            if (HasBorder)
            {
                this.ForeColor = board_color;
                bBorder = true;
            }
            else
            {
                this.ForeColor = Color.Black;
                bBorder = false;
            }
        }

        /// <summary>
        ///   after call MAX_SIZE setting.
        /// </summary>
        /// <param name="ratio_W"></param>
        /// <param name="ratio_H"></param>

        public void Set_Update_Size(double ratio_W, double ratio_H, bool bNormal)
        {
            // Ratios scale output pixels to panel pixels, and the casts truncate. At 0.25, an H
            // start of 960 gives X 240. With bNormal false, the control spans the whole scaler
            // output, so 1920 wide becomes 480.
            MAX_SIZE_W = (int)(link_scaler.output_res_W * ratio_W);

            MAX_SIZE_H = (int)(link_scaler.output_res_H * ratio_H);


            int Loc_X = (int)(out_win_pixel.OUT_H_Start * ratio_W);
            int Loc_Y = (int)(out_win_pixel.OUT_V_Start * ratio_H);

            this.Location = new Point(Loc_X, Loc_Y);

            if (bNormal)
            {
                this.Width = (int)(out_win_pixel.OUT_H_Size * ratio_W);
                this.Height = (int)(out_win_pixel.OUT_V_Size * ratio_H);
            }
            else
            {
                this.Width = (int)(link_scaler.output_res_W * ratio_W);
                this.Height = (int)(link_scaler.output_res_H * ratio_H);
            }
        }

        #region Component Designer generated code

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        private System.ComponentModel.IContainer components = null;


        /// <summary>
        /// Enables drops, sets the default 179×118 size and hooks LocationChanged for repainting.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AllowDrop = true;

            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Name = "TranspControl";
            this.Size = new System.Drawing.Size(179, 118);
            this.LocationChanged += new System.EventHandler(this.TranspControl_LocationChanged);
            this.ResumeLayout(false);

        }

        #endregion

    }
}
