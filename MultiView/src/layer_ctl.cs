/*
 * A radio button extended with public fields for a linked scaler, a window index and a layer
 * index.
 */
using System.Windows.Forms;
using CommonLib;

namespace MultiView
    {
    public class Layer_ctl : RadioButton
        {
        
        public Scaler linked_scaler;
        public int window_index;
        public int layer_index;

        public Layer_ctl ():base ()
            {

            }

        }
    }
