using System;
using System.Collections.Generic;
using System.Linq;
using CommonLib;
using System.Drawing;

namespace MultiView
    {
    /// <summary>
    /// Pairs one source with a scaler, a window layer and a display colour; Update_Label needs
    /// cur_source and cur_scaler set first.
    /// </summary>
    public class clsInput
        {
        public Scaler cur_scaler;
        public int Ajdust_index ;
        public int Window_Layer;
        public clsSource cur_source;
        public int Ajdust_input_index;
        public Color Display_Color;
        public string strLabel;

        public clsInput()
            {

            }

        public void Update_Label()
            {
            strLabel = cur_source.src;
            // Scalers without labels always show the raw source name.
            if (cur_scaler.bHasLabels)
                {
                // The check is case-sensitive, so "sis" or "tc" still gets the display label.
                if (!(strLabel.Contains("SIS") | strLabel.Contains("TC"))) // Do not label local input. This caused some problems if SIS was missing in the Source List File and SIS input label created.
                    strLabel = cur_source.strDisplay_Label.Trim();
                }
            }
        }
    }
