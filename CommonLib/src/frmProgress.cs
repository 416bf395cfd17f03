using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace CommonLib
{
    /// <summary>
    /// Modal dialog that runs a unit's bulk transfers one after another (I/O scan, resolution
    /// table, window data, input settings, audio settings, or the multiviewer data), shows
    /// Scaler.progress against the expected count and closes when the last one is done. A unit
    /// that stops answering leaves a transfer unfinished, so Cancel drops what is queued.
    /// </summary>
    public partial class frmProgress : Form
    {
        // sync_IO reads 404 and 405 at 135 source addresses.
        const int IO_READS = 270;

        public Scaler scaler;
        public int event_index;

        private bool bWrite;
        private Queue<Action> steps = new Queue<Action>();
        private Func<bool> step_done;
        private Action step_finished;
        private int total;
        private int prev_statue;

        public frmProgress(Scaler s, bool write, bool io, bool res, bool dt, bool input, bool audio)
        {
            InitializeComponent();
            scaler = s;
            bWrite = write;
            if (io) steps.Enqueue(Start_IO);
            if (res) steps.Enqueue(Start_Resolutions);
            if (dt) steps.Enqueue(Start_Dt);
            if (input) steps.Enqueue(Start_Input);
            if (audio) steps.Enqueue(Start_Audio);
        }

        public frmProgress(Scaler s, bool multiview)
        {
            InitializeComponent();
            scaler = s;
            if (multiview) steps.Enqueue(Start_Multiview);
        }

        private void frmProgress_Load(object sender, EventArgs e)
        {
            prev_statue = scaler.cur_statue;
            Text = scaler.scaler_display;
            Next_step();
        }

        private void Next_step()
        {
            step_done = null;
            step_finished = null;
            if (steps.Count == 0 || clsGlobal.bDemo)
            {
                Close();
                return;
            }
            scaler.progress = 0;
            steps.Dequeue()();
            progressBar1.Maximum = Math.Max(total, 1);
            tmrProgress.Start();
        }

        private void tmrProgress_Tick(object sender, EventArgs e)
        {
            progressBar1.Value = Math.Min(Math.Max(scaler.progress, 0), progressBar1.Maximum);
            lblProgress.Text = scaler.progress + " / " + total;
            if (step_done != null && !step_done()) return;
            tmrProgress.Stop();
            if (step_finished != null) step_finished();
            Next_step();
        }

        /// <summary>
        /// A queued transfer is done when every reply has come, or when nothing is left to send
        /// and no reply is awaited (a message that timed out is skipped by the scaler).
        /// </summary>
        private bool Queue_done()
        {
            return scaler.progress >= total || (!scaler.busy && Pending(scaler) == 0);
        }

        /// <summary>
        /// Messages still queued on the unit, its windows, sources and audio sources.
        /// </summary>
        internal static int Pending(Scaler scaler)
        {
            int n = scaler.MsgRead.Count + scaler.MsgWrite.Count;
            foreach (clsOutput op in scaler.s_output)
                if (op.s_win != null)
                    foreach (clsS_Window w in op.s_win) n += w.MsgRead.Count + w.MsgWrite.Count;
            foreach (clsSource src in scaler.lst_Src) n += src.MsgRead.Count + src.MsgWrite.Count;
            foreach (clsAudioSrc src in scaler.lst_AudioSrc) n += src.MsgRead.Count + src.MsgWrite.Count;
            return n;
        }

        private void Start_IO()
        {
            total = IO_READS;
            step_done = Queue_done;
            step_finished = delegate { scaler.bIO_finished = true; };
            scaler.sync_IO();
        }

        private void Start_Resolutions()
        {
            scaler.cur_statue = 0;
            step_done = delegate { return scaler.progress >= total; };
            if (bWrite)
            {
                total = 2 * scaler.res_datas.Count;
                scaler.writeResolution();
            }
            else
            {
                total = 2 * scaler.resolutions;
                scaler.readResolutions();
            }
        }

        private void Start_Dt()
        {
            total = 0;
            foreach (clsOutput op in scaler.s_output) total += op.s_win.Count * scaler.dt_num;
            step_done = Queue_done;
            scaler.sync_dt(bWrite, false);
        }

        private void Start_Multiview()
        {
            total = 0;
            foreach (clsOutput op in scaler.s_output) total += op.s_win.Count * scaler.MultiViewer_Dt.Count;
            step_done = Queue_done;
            scaler.read_Multiview_dt();
        }

        private void Start_Input()
        {
            total = 0;
            foreach (clsSource src in scaler.lst_Src) total += src.lstDt.Count;
            step_done = Queue_done;
            step_finished = delegate { scaler.bInput_setting_finshed = true; };
            scaler.sync_input_settings(bWrite);
        }

        private void Start_Audio()
        {
            total = 0;
            if (scaler.bHasAudio)
                foreach (clsAudioSrc src in scaler.lst_AudioSrc) total += src.lstDt.Count;
            step_done = Queue_done;
            scaler.sync_Audio_input_settings(bWrite);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            steps.Clear();
            tmrProgress.Stop();
            scaler.Clear_all();
            scaler.clear_res_reading();
            scaler.busy = false;
            Close();
        }

        private void frmProgress_FormClosed(object sender, FormClosedEventArgs e)
        {
            tmrProgress.Stop();
            scaler.cur_statue = prev_statue;
        }
    }
}
