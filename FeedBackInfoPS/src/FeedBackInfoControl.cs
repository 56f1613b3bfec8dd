/*
 * Edits the channel, type, units and counts of one encoder feedback, and serves as its own COM
 * connection point container so that hosts receive its events. Host writes go through ShowValue,
 * which sets the showing flag so that OnEdit ignores the CheckedChanged and TextChanged calls the
 * write causes. User edits reach OnEdit, which updates the stored channel, relabels the units and
 * fires Change to every sink advised on the nested EventConnectionPoint. OnLeave turns the edited
 * flag into a single WasChanged. The _FeedBackInfoControl members convert OLE colors, border codes
 * and fonts to and from their WinForms forms.
 */
namespace FeedBackInfoPS
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    /// <summary>
    /// The feedback settings of one motor. The left part chooses the encoder channel (1 to 8); the
    /// part to its right, which only a control wide enough shows, holds rotary or linear (LinorRot
    /// true is linear), mm or inch (InorMM true is mm, only for linear) and the counts per rev, mm
    /// or inch. Every edit by the user raises Change; WasChanged follows once when the user leaves the
    /// control after editing. Values set through the properties raise neither.
    /// </summary>
    public partial class FeedBackInfoControlClass : UserControl, IConnectionPointContainer
    {
        /// <summary>
        /// Index i holds the option labelled #(i+1), so channel n is channelOptions[n - 1]; OnEdit
        /// and the EncoderChannel setter both rely on this offset.
        /// </summary>
        private readonly RadioButton[] channelOptions = new RadioButton[8];
        private readonly RadioButton rotaryOption, linearOption, mmOption, inchOption;
        private readonly GroupBox unitsFrame;
        private readonly Label countsLabel;
        private readonly TextBox countsText;
        private readonly ToolTip toolTip = new ToolTip();
        /// <summary>
        /// The one connection point FindConnectionPoint hands out; Fire on it reaches every sink
        /// advised there.
        /// </summary>
        private readonly EventConnectionPoint events;
        private __FeedBackInfoControl_EventProvider eventProvider;
        /// <summary>
        /// encoderChannel is 0 until a host sets it or the user picks a channel; backStyle starts
        /// at 1, so the control begins opaque.
        /// </summary>
        private short encoderChannel, motorNo, encoderFor, backStyle = 1;
        private Color backColor = SystemColors.Control;
        private string toolTipText = "";
        /// <summary>
        /// showing is true only while ShowValue runs its action; edited is set by OnEdit and
        /// cleared by OnLeave.
        /// </summary>
        private bool showing, edited;

        public FeedBackInfoControlClass()
        {
            events = new EventConnectionPoint(this);
            Font = new Font("Arial", 8f);
            Size = new Size(275, 129);
            GroupBox channelFrame = new GroupBox { Text = "Encoder Channel", Bounds = new Rectangle(0, 0, 121, 121) };
            for (int i = 0; i < channelOptions.Length; i++)
            {
                // Two columns of four: i / 4 picks the column and i % 4 the row, so i = 5 sits at
                // x 10 + 56 = 66, y 18 + 24 = 42 and reads #6.
                channelOptions[i] = new RadioButton { Text = "#" + (i + 1), Bounds = new Rectangle(10 + i / 4 * 56, 18 + i % 4 * 24, 50, 20) };
                channelOptions[i].CheckedChanged += OnEdit;
                channelFrame.Controls.Add(channelOptions[i]);
            }
            GroupBox typeFrame = new GroupBox { Text = "Encoder Type", Bounds = new Rectangle(128, 0, 145, 40) };
            // The default checked states are set before any handler is attached, so they raise no
            // Change.
            rotaryOption = new RadioButton { Text = "Rotary", Checked = true, Bounds = new Rectangle(8, 16, 64, 20) };
            linearOption = new RadioButton { Text = "Linear", Bounds = new Rectangle(76, 16, 64, 20) };
            typeFrame.Controls.AddRange(new Control[] { rotaryOption, linearOption });
            unitsFrame = new GroupBox { Text = "Units", Bounds = new Rectangle(128, 42, 145, 40) };
            mmOption = new RadioButton { Text = "mm", Bounds = new Rectangle(8, 16, 64, 20) };
            inchOption = new RadioButton { Text = "inch", Checked = true, Bounds = new Rectangle(76, 16, 64, 20) };
            unitsFrame.Controls.AddRange(new Control[] { mmOption, inchOption });
            countsLabel = new Label { Bounds = new Rectangle(130, 86, 143, 16) };
            countsText = new TextBox { Bounds = new Rectangle(130, 103, 143, 20) };
            // A click raises CheckedChanged on both the option being checked and the one being
            // unchecked; OnEdit skips the unchecked one, so each click yields one Change.
            foreach (RadioButton option in new[] { rotaryOption, linearOption, mmOption, inchOption })
                option.CheckedChanged += OnEdit;
            countsText.TextChanged += OnEdit;
            Controls.AddRange(new Control[] { channelFrame, typeFrame, unitsFrame, countsLabel, countsText });
            // Rotary starts checked, so Units starts disabled and the label reads Counts per rev:.
            ShowUnits();
        }

        public short EncoderChannel
        {
            get { return encoderChannel; }
            set
            {
                encoderChannel = value;
                // A value outside 1 to 8 leaves every option unchecked while the field still keeps
                // it; a value of 3 checks only channelOptions[2].
                ShowValue(() => { for (int i = 0; i < channelOptions.Length; i++) channelOptions[i].Checked = i == value - 1; });
            }
        }

        /// <summary>
        /// The motor the settings belong to; kept for the caller.
        /// </summary>
        public short MotorNo
        {
            get { return motorNo; }
            set { motorNo = value; }
        }

        /// <summary>
        /// What the feedback serves; kept for the caller.
        /// </summary>
        public short EncoderFor
        {
            get { return encoderFor; }
            set { encoderFor = value; }
        }

        public bool LinorRot
        {
            get { return linearOption.Checked; }
            // Both options are set because clearing linearOption alone would leave neither
            // checked; the group unchecks siblings only when one of them becomes checked.
            set { ShowValue(() => { linearOption.Checked = value; rotaryOption.Checked = !value; }); }
        }

        public bool InorMM
        {
            get { return mmOption.Checked; }
            set { ShowValue(() => { mmOption.Checked = value; inchOption.Checked = !value; }); }
        }

        public string CountsperUnit
        {
            get { return countsText.Text; }
            // The text is stored as given, with no check that it is a number.
            set { ShowValue(() => countsText.Text = value); }
        }

        public string ToolTipText
        {
            get { return toolTipText; }
            set
            {
                toolTipText = value;
                SetToolTip(this);
            }
        }

        /// <summary>
        /// 0 is transparent, 1 opaque in BackColor.
        /// </summary>
        public short BackStyle
        {
            get { return backStyle; }
            set
            {
                backStyle = value;
                // Any value other than 0 counts as opaque; while the control is transparent,
                // backColor is kept but not shown.
                base.BackColor = backStyle == 0 ? Color.Transparent : backColor;
            }
        }

        int _FeedBackInfoControl.BackColor
        {
            // ToOle puts red in the low byte, so Color.Red reads 255; a system color such as the
            // default SystemColors.Control is handed out as a system-color reference rather than
            // as RGB.
            get { return ColorTranslator.ToOle(backColor); }
            set
            {
                // FromOle reads an OLE color int, so 255 becomes red; applying BackStyle again
                // shows the new color only when the control is opaque.
                backColor = ColorTranslator.FromOle(value);
                BackStyle = backStyle;
            }
        }

        int _FeedBackInfoControl.ForeColor
        {
            get { return ColorTranslator.ToOle(ForeColor); }
            set { ForeColor = ColorTranslator.FromOle(value); }
        }

        /// <summary>
        /// 0 is no border, 1 a single line.
        /// </summary>
        short _FeedBackInfoControl.BorderStyle
        {
            // Fixed3D, which the setter never produces, also reads as 1.
            get { return (short)(BorderStyle == System.Windows.Forms.BorderStyle.None ? 0 : 1); }
            set { BorderStyle = value == 0 ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }

        stdole.StdFont _FeedBackInfoControl.Font
        {
            // Each read builds a new OleFont from the current font, so changing the returned
            // object leaves the control unchanged; the font must be set again to apply.
            get { return new OleFont(Font); }
            set
            {
                // A null font is ignored. Only the Bold flag is read, not Weight. The flags
                // combine, so Bold and Italic give FontStyle.Bold | FontStyle.Italic, and Size is
                // taken as points.
                if (value != null)
                    Font = new Font(value.Name, (float)value.Size, (value.Bold ? FontStyle.Bold : 0) | (value.Italic ? FontStyle.Italic : 0) | (value.Underline ? FontStyle.Underline : 0) | (value.Strikethrough ? FontStyle.Strikeout : 0), GraphicsUnit.Point, (byte)value.Charset);
            }
        }

        private void ShowValue(Action show)
        {
            // OnEdit returns early while this flag is set, so a host write raises neither Change
            // nor edited; the finally clears the flag even if the action throws.
            showing = true;
            try
            {
                show();
            }
            finally
            {
                showing = false;
            }
            // OnEdit normally relabels the units but was skipped during the write, so the relabel
            // happens here once the flag is clear.
            ShowUnits();
        }

        private void ShowUnits()
        {
            unitsFrame.Enabled = linearOption.Checked;
            // A linear encoder with inch reads Counts per inch:, and a rotary one reads Counts per
            // rev: whatever the units options say.
            countsLabel.Text = !linearOption.Checked ? "Counts per rev:" : inchOption.Checked ? "Counts per inch:" : "Counts per mm:";
        }

        private void OnEdit(object sender, EventArgs e)
        {
            RadioButton option = sender as RadioButton;
            // This skips host writes and the unchecking half of a radio pair; a TextBox sender
            // gives option null and always passes.
            if (showing || (option != null && !option.Checked))
                return;
            // For the counts box and the type and units options, IndexOf finds nothing and returns
            // -1, which leaves the stored channel unchanged.
            int channel = Array.IndexOf(channelOptions, option);
            if (channel >= 0)
                encoderChannel = (short)(channel + 1);
            ShowUnits();
            edited = true;
            // Change fires on every keystroke in the counts box and on every option click.
            events.Fire(sink => sink.Change());
        }

        protected override void OnLeave(EventArgs e)
        {
            base.OnLeave(e);
            if (edited)
            {
                // edited is cleared before the sinks are called, so WasChanged fires once per
                // leave however many edits came before it, and again only after a new edit.
                edited = false;
                events.Fire(sink => sink.WasChanged());
            }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            events.Fire(sink => sink.Click());
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            events.Fire(sink => sink.DblClick());
        }

        private void SetToolTip(Control control)
        {
            toolTip.SetToolTip(control, toolTipText);
            // Applies the text to each nested child as well, so a radio button inside a group box
            // shows the tip too.
            foreach (Control child in control.Controls)
                SetToolTip(child);
        }

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            // Only the __FeedBackInfoControl event interface is served; any other interface id
            // gets a COMException carrying the HRESULT shown.
            if (riid != typeof(__FeedBackInfoControl).GUID)
                throw new COMException("The control has no connection point for " + riid, unchecked((int)0x80040200));
            ppCP = events;
        }

        private __FeedBackInfoControl_EventProvider EventProvider
        {
            get { return eventProvider ?? (eventProvider = new __FeedBackInfoControl_EventProvider(this)); }
        }

        event __FeedBackInfoControl_ClickEventHandler __FeedBackInfoControl_Event.Click { add { EventProvider.add_Click(value); } remove { EventProvider.remove_Click(value); } }
        event __FeedBackInfoControl_DblClickEventHandler __FeedBackInfoControl_Event.DblClick { add { EventProvider.add_DblClick(value); } remove { EventProvider.remove_DblClick(value); } }
        event __FeedBackInfoControl_KeyDownEventHandler __FeedBackInfoControl_Event.KeyDown { add { EventProvider.add_KeyDown(value); } remove { EventProvider.remove_KeyDown(value); } }
        event __FeedBackInfoControl_KeyPressEventHandler __FeedBackInfoControl_Event.KeyPress { add { EventProvider.add_KeyPress(value); } remove { EventProvider.remove_KeyPress(value); } }
        event __FeedBackInfoControl_KeyUpEventHandler __FeedBackInfoControl_Event.KeyUp { add { EventProvider.add_KeyUp(value); } remove { EventProvider.remove_KeyUp(value); } }
        event __FeedBackInfoControl_MouseDownEventHandler __FeedBackInfoControl_Event.MouseDown { add { EventProvider.add_MouseDown(value); } remove { EventProvider.remove_MouseDown(value); } }
        event __FeedBackInfoControl_MouseMoveEventHandler __FeedBackInfoControl_Event.MouseMove { add { EventProvider.add_MouseMove(value); } remove { EventProvider.remove_MouseMove(value); } }
        event __FeedBackInfoControl_MouseUpEventHandler __FeedBackInfoControl_Event.MouseUp { add { EventProvider.add_MouseUp(value); } remove { EventProvider.remove_MouseUp(value); } }
        event __FeedBackInfoControl_ChangeEventHandler __FeedBackInfoControl_Event.Change { add { EventProvider.add_Change(value); } remove { EventProvider.remove_Change(value); } }
        event __FeedBackInfoControl_WasChangedEventHandler __FeedBackInfoControl_Event.WasChanged { add { EventProvider.add_WasChanged(value); } remove { EventProvider.remove_WasChanged(value); } }

        /// <summary>
        /// The control's source of __FeedBackInfoControl events: each advised sink is called in turn.
        /// </summary>
        private sealed class EventConnectionPoint : IConnectionPoint
        {
            private readonly IConnectionPointContainer container;
            /// <summary>
            /// The sinks are keyed by cookie, so Unadvise removes exactly the sink that Advise gave
            /// that cookie.
            /// </summary>
            private readonly Dictionary<int, __FeedBackInfoControl> sinks = new Dictionary<int, __FeedBackInfoControl>();
            private int lastCookie;

            internal EventConnectionPoint(IConnectionPointContainer container)
            {
                this.container = container;
            }

            internal void Fire(Action<__FeedBackInfoControl> call)
            {
                // Calls go to a snapshot of the sinks, so a sink that advises or unadvises during
                // its call does not break the loop; an exception from a sink stops the remaining
                // calls and reaches the code that fired.
                foreach (__FeedBackInfoControl sink in new List<__FeedBackInfoControl>(sinks.Values))
                    call(sink);
            }

            public void GetConnectionInterface(out Guid pIID)
            {
                pIID = typeof(__FeedBackInfoControl).GUID;
            }

            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
            {
                ppCPC = container;
            }

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                // Cookies start at 1 and grow by one per Advise. The cast throws
                // InvalidCastException for a sink that lacks __FeedBackInfoControl, in which case
                // no sink is stored but lastCookie has still moved on.
                pdwCookie = ++lastCookie;
                sinks.Add(pdwCookie, (__FeedBackInfoControl)pUnkSink);
            }

            public void Unadvise(int dwCookie)
            {
                sinks.Remove(dwCookie);
            }

            public void EnumConnections(out IEnumConnections ppEnum)
            {
                throw new NotImplementedException();
            }
        }

        /// <summary>
        /// The font as the control hands it out: a copy of its current font.
        /// </summary>
        private sealed class OleFont : stdole.StdFont
        {
            /// <summary>
            /// Weight follows Bold alone, 700 or 400, and Size is the font's size in points.
            /// </summary>
            internal OleFont(Font font)
            {
                Name = font.Name;
                Size = (decimal)font.SizeInPoints;
                Bold = font.Bold;
                Italic = font.Italic;
                Underline = font.Underline;
                Strikethrough = font.Strikeout;
                Weight = (short)(font.Bold ? 700 : 400);
                Charset = font.GdiCharSet;
            }

            public string Name { get; set; }
            public decimal Size { get; set; }
            public bool Bold { get; set; }
            public bool Italic { get; set; }
            public bool Underline { get; set; }
            public bool Strikethrough { get; set; }
            public short Weight { get; set; }
            public short Charset { get; set; }
#pragma warning disable 67
            public event stdole.FontEvents_FontChangedEventHandler FontChanged;
#pragma warning restore 67
        }
    }
}
