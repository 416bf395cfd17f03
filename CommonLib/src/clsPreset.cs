using System;

namespace CommonLib
{
    /// <summary>
    /// this class saves preset setting for each scaler
    /// </summary>
   public class clsPreset
    {
        /// <summary>
        /// store all preset value for all presets
        /// </summary>
        public clsAll_in_file.assigned_scalers_detail.preset_info[] preset;
        /// <summary>
        /// Scaler whose outputs, window list and valid commands shape every preset built by init.
        /// </summary>
        private Scaler s;
        /// <summary>
        /// pass the scaler information that belongs to this preset class
        /// </summary>
        /// <param name="sc"></param>
        public clsPreset(Scaler sc)
        {
            s = sc;
        }

        /// <summary>
        /// initial the preset value
        /// </summary>
        public void init()
        {
            // One preset_info per preset slot; preset_numbers is read from the scaler at init
            // time, so calling init again discards every saved preset.
            preset = new clsAll_in_file.assigned_scalers_detail.preset_info[s.preset_numbers];
            for (int i = 0; i < s.preset_numbers; i++)
            {
                preset[i] = new clsAll_in_file.assigned_scalers_detail.preset_info();
                preset[i].preset_index = i;
                // With no outputs yet, each preset keeps its index but an empty dt_preset_val, and
                // save will later find nothing to update.
                if (s.s_output.Count > 0)
                {
                    for (int o = 0; o < s.output_numbers; o++)
                    {
                        clsAll_in_file.assigned_scalers_detail.dt_info dt = new clsAll_in_file.assigned_scalers_detail.dt_info();
                        preset[i].dt_preset_val.Add(dt);//for each output
                        // Only the first dt_num entries of valid_Dt are copied, so valid_Dt must
                        // hold at least dt_num commands.
                        for (int j = 0; j < s.dt_num; j++)
                        {
                            clsAll_in_file.assigned_scalers_detail.dt_info.dt_info_win win = new clsAll_in_file.assigned_scalers_detail.dt_info.dt_info_win();
                            win.dt_cmd = s.valid_Dt[j];
                            for (int k = 0; k < s.s_output[o].s_win.Count; k++)
                            {
                                // Command ids start at 0x80, so the window array is indexed by cmd
                                // - 0x80; command 0x85 reads dt_win[5].
                                win.dt_win_val.Add(s.s_output[o].s_win[k].dt_win[win.dt_cmd - 0x80]); //input 00(4.0 format)'s info               
                            }
                            // Entries are appended in valid_Dt order, so save finds a command by
                            // scanning rather than by position.
                            preset[i].dt_preset_val[o].dt_value.Add(win); //the input number of output 0        

                        }
                    }
                }
            }
        }

        /// <summary>
        /// when each scaler receive a message , will call this function to save value in preset mode
        /// </summary>
        /// <param name="op_id"></param>
        /// <param name="cmd"></param>
        /// <param name="b"></param>
        public void save(int op_id, int cmd, byte[] b)
        {

            // Preset index 0 means no preset is selected; values are saved only while preset 1 or
            // higher is current.
            if (clsGlobal.cur_preset_index > 0)
            {
                // Presets are numbered from 1 but stored from 0: preset 3 lands in preset[2].
                int index = clsGlobal.cur_preset_index - 1;
                try
                {
                    // Byte 2 of the message carries the window id character.
                    int win_idx = Get_win_index((char)b[2]);
                    for (int i = 0; i < preset[index].dt_preset_val[op_id].dt_value.Count; i++)
                    {
                        if (preset[index].dt_preset_val[op_id].dt_value[i].dt_cmd == cmd)
                        {
                            // Only the first entry whose command matches is updated; later
                            // duplicates are left alone.
                            preset[index].dt_preset_val[op_id].dt_value[i].dt_win_val[win_idx] = clsGlobal.Get_Msg_val(b);
                            return;
                        }
                    }
                }
                catch (Exception)
                {
                }

            }

        }

        /// <summary>
        /// change char format win id to int 
        /// </summary>
        /// <param name="win"></param>
        /// <returns></returns>
        private int Get_win_index(char win)
        {
            // An unknown window id falls back to index 0, so its value overwrites the first
            // window's slot.
            int index = 0;
            // Window ids are looked up on output 0 only, so every output is assumed to share the
            // same window ids and indexes.
            for (int j = 0; j < s.s_output[0].s_win.Count; j++)
            {
                if (s.s_output[0].s_win[j].winID == win)
                {
                    index = s.s_output[0].s_win[j].index;
                    return index;
                }

            }
            return index;
        }



    }
}
