/*
 * Shows one scaler unit as a picture with input labels and a caption built from its name and
 * product label, with arrow buttons for stepping among several units. The constructor stores the
 * scaler and a callback, and shows the arrows only when there is more than one unit. On Load, the
 * product label chooses the 750 or 6000 picture and the set of input labels. Either arrow sets a
 * public flag for its side and then runs the callback, so the owner reads bLeft_Clicked or
 * bRight_Clicked to act. bFirst and bLast are read only during Load, so they must be set before
 * then.
 */
using System;
using System.Windows.Forms;
using CommonLib;

namespace MultiView
    {
    public partial class Ctl_Unit : UserControl
        {

        /// <summary>
        /// Callback run after either arrow is pressed; it takes no arguments, so the pressed side
        /// is reported only through the click flags.
        /// </summary>
        public Ctl_Unit.Notify_Click owner;


        public bool bFirst = false;
        public bool bLast = false;
        public Scaler cur_scaler;
        public bool bLeft_Clicked = false;
        public bool bRight_Clicked = false;
        public int location_index = 0;
        public bool bIs750 = false;
        public int loc_X_Left = 0;

        public Ctl_Unit()
            {
            InitializeComponent();
            }

        public Ctl_Unit(Scaler s , Ctl_Unit.Notify_Click d, int MultiUnitCount)
            {
            InitializeComponent();
            loc_X_Left = btnLeft.Location.X;
            cur_scaler = s;
            owner = d;
            // A count of 1 or less hides both arrows.
            if (MultiUnitCount > 1)
                {
                btnLeft.Visible = true;
                btnRight.Visible = true;
                }
            else
                {
                btnLeft.Visible = false;
                btnRight.Visible = false;
                }
            }

        private void Ctl_Unit_Load(object sender, EventArgs e)
            {
            // In demo mode the scaler is not read, so bIs750 stays false and the 6000 layout with
            // demo labels is shown.
            if (clsGlobal.bDemo == false)
                {
                strScalerName.Text = cur_scaler.scalerName + " (" + cur_scaler.productLabel + " )";
                if (cur_scaler.productLabel.Contains("750"))
                    {
                    bIs750 = true;
                    }
                else
                    {
                    bIs750 = false;
                    }

                }
            Unit_display();
            }

        private void Unit_display()
            {
            if (bIs750 == true)
                {
                // The 750 layout has two inputs, so the other three labels are hidden here and
                // made visible again in the 6000 branch.
                pic_unit.Image = pic_750.Image;
                lbl_input_1.Text = "DVI 1";
                lbl_input_2.Text = "DVI 2";
                lbl_input_3.Visible = false;
                lbl_input_4.Visible = false;
                lbl_input_5.Visible = false;

                }
            else
                {
                pic_unit.Image = pic_6000.Image;
                lbl_input_3.Visible = true;
                lbl_input_4.Visible = true;
                lbl_input_5.Visible = true;
                if (clsGlobal.bDemo == true)
                    {
                    lbl_input_1.Text = "DVI 1";
                    lbl_input_2.Text = "SDI 1";
                    lbl_input_3.Text = "SDI 2";
                    lbl_input_4.Text = "SDI 3";
                    lbl_input_5.Text = "SDI 4";

                    }
                else
                    {
                    // A product label containing 6204 gets one DVI and four SDI labels; any other
                    // 6000 label lists DVI 5 down to DVI 1.
                    if (cur_scaler.productLabel.Contains("6204"))
                        {
                        lbl_input_1.Text = "DVI 1";
                        lbl_input_2.Text = "SDI 1";
                        lbl_input_3.Text = "SDI 2";
                        lbl_input_4.Text = "SDI 3";
                        lbl_input_5.Text = "SDI 4";
                        }
                    else
                        {
                        lbl_input_1.Text = "DVI 5";
                        lbl_input_2.Text = "DVI 4";
                        lbl_input_3.Text = "DVI 3";
                        lbl_input_4.Text = "DVI 2";
                        lbl_input_5.Text = "DVI 1";
                        }
                    }
                }

            if (bFirst)
                {
                btnLeft.Enabled = false;
                }
            if (bLast)
                {
                btnRight.Enabled = false;
                }

            }

        public delegate void Notify_Click ();

        private void btnLeft_Click(object sender, EventArgs e)
            {
            Button b = (Button)(sender ) ;
            // Both buttons share this handler; the left Tag is "0" and the right is "1", and any
            // Tag other than "0" counts as right.
            if ( b.Tag.ToString() == 0.ToString() )
                {
                bLeft_Clicked = true;
                }
            else
                {
                bRight_Clicked = true;
                }
            // The flags are set here but never cleared by this control.
            owner.Invoke();
            }
        }
    }
