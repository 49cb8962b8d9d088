using System;
using System.Linq;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;
using DrabeNix;

#pragma warning disable 1591 

namespace ObvoVikControl
{
    /// <summary>
    /// Number up-down control
    /// </summary>
    /// <remarks>
    /// Inherits from NumericUpDown
    /// </remarks>
    public partial class nudNumber : System.Windows.Forms.NumericUpDown
    {
        #region Special Method/Procedure/Function
        /// <summary>
        /// Number box that recolours itself and keeps paired Is/Not flags on each change. Tomato
        /// means not a number and Orange means outside Minimum~Maximum. LightPink means zero while
        /// AllowZero is false. Otherwise the box is LightYellow if Mandatory, or Window.
        /// </summary>
        public nudNumber()
        {
            InitializeComponent();
            // Mono lays the text box over the buttons unless it is in front of them.
            this.Controls.OfType<TextBox>().Single().BringToFront();
            this.TextAlign = HorizontalAlignment.Right;   //Actual instruction to right align number
        }

        // Mono leaves ChangingText set when the new text equals the old, so the user's next edit
        // never reaches Value; .NET clears it after each update.
        protected override void UpdateEditText()
        {
            base.UpdateEditText();
            ChangingText = false;
        }

        // Bring Text in line with Value, which ValueChanged reports before the text is redrawn.
        protected override void OnValueChanged(EventArgs e)
        {
            if (!UserEdit) UpdateEditText();
            base.OnValueChanged(e);
        }
        #endregion


        #region Property
        #region Return--read only
        /// <summary>
        /// The initial flags describe zero inside the range, before any event has run.
        /// </summary>
        bool _IsNumber = true;
        /// <summary>
        /// (r/o) Return if input is number
        /// </summary>
        [Category("_Return")]
        public bool IsNumber
        {
            get { return _IsNumber; }
        }

        bool _NotNumber = false;
        /// <summary>
        /// (r/o) Return if input is not number
        /// </summary>
        [Category("_Return")]
        public bool NotNumber
        {
            get { return _NotNumber; }
        }

        private bool _IsOverflow = false;
        /// <summary>
        /// (r/o) Return if over Minimum&Maximum
        /// </summary>
        [Category("_Return")]
        [Description("True when exceed Minimum ~ Maximum")]
        public bool IsOverflow
        {
            get { return _IsOverflow; }
        }

        private bool _NotOverflow = true;
        /// <summary>
        /// (r/o) Return if in Minimum&Maximum
        /// </summary>
        [Description("True when within Minimum ~ Maximum")]
        [Category("_Return")]
        public bool NotOverflow
        {
            get { return _NotOverflow; }
        }

        private bool _IsZero = true;
        /// <summary>
        /// (r/o) Return if zero
        /// </summary>
        [Category("_Return")]
        public bool IsZero
        {
            get { return _IsZero; }
        }

        private bool _NotZero = false;
        /// <summary>
        /// (r/o) Return if not zero (positive or negative)
        /// </summary>
        [Category("_Return")]
        public bool NotZero
        {
            get { return _NotZero; }
        }

        private bool _IsError = false;
        /// <summary>
        /// (r/o) Return if not number, overflow or zero
        /// </summary>
        [Category("_Return")]
        public bool IsError
        {
            get { return _IsError; }
        }

        private bool _NotError = true;
        /// <summary>
        /// (r/o) Return if is number, not overflow and nonzero
        /// </summary>
        [Category("_Return")]
        public bool NotError
        {
            get { return _NotError; }
        }

        #endregion

        #region Configure

        bool _AllowZero = true;
        /// <summary>
        /// Allow Zero? IsError will also Return True when zero.
        /// </summary>
        [Description("If False, IsError will return True when zero, color turn Light Pink.")]
        [Category("_Configure")]
        public bool AllowZero
        {
            get { return _AllowZero; }
            // This value is read only on the next TextChanged or EnabledChanged. Setting it does
            // not recolour the box or recompute IsError.
            set { _AllowZero = value; }
        }

        bool _Mandatory = false;
        /// <summary>
        /// Up-down box MUST be fill when contain focus
        /// </summary>
        /// <remarks>
        /// This property allow you to check up-down box if value is fill.
        /// If not fill, update color to reminder user.
        /// </remarks>
        [Category("_Configure")]
        [Description("Tell user this Number Up Down MUST fill, color in Light Yellow")]
        public bool Mandatory
        {
            get { return _Mandatory; }
            set
            {
                _Mandatory = value;
                // This replaces whatever error colour is showing. The colour is worked out again
                // only on the next value or enabled change.
                if (_Mandatory)
                    this.BackColor = Color.LightYellow;
                else
                    this.BackColor = System.Drawing.SystemColors.Window;
            }
        }

        #endregion


        #endregion


        #region Event
        #region Form_EnabledChanged()
        /// <summary>
        /// The designer wires this to both TextChanged and EnabledChanged, so the flags refresh on
        /// every text change, not only when Enabled flips. A disabled box gets the Control colour
        /// and its flags but no error colour.
        /// </summary>
        private void nudNumber_TextEnabledChanged(object sender, EventArgs e)
        {
            if (!this.Enabled)//change to disable
            {
                this.BackColor = System.Drawing.SystemColors.Control;

                // Only text that NVerify.查是數字 accepts reaches Convert.ToDecimal.
                if (NVerify.查是數字(this.Text))
                {
                    _IsNumber = true;
                    _NotNumber = false;

                    if (!FitsDecimal(this.Text) || (Convert.ToDecimal(this.Text) > Maximum) ||
                        (Convert.ToDecimal(this.Text) < Minimum))
                    {
                        _IsOverflow = true;
                        _NotOverflow = false;
                    }
                    else
                    {
                        _IsOverflow = false;
                        _NotOverflow = true;
                    }

                    if (FitsDecimal(this.Text) && Convert.ToDecimal(this.Text) == 0)
                    {
                        _IsZero = true;
                        _NotZero = false;
                    }
                    else
                    {
                        _IsZero = false;
                        _NotZero = true;
                    }

                    // IsError is true when the value is out of range, or when it is zero and
                    // AllowZero is false. Zero inside the range with AllowZero true is not an
                    // error.
                    if (_NotOverflow)
                        if (!_AllowZero && _IsZero)
                        {
                            _IsError = true;
                            _NotError = false;
                        }
                        else
                        {
                            _IsError = false;
                            _NotError = true;
                        }
                    else
                    {
                        _IsError = true;
                        _NotError = false;
                    }
                }
                else
                {
                    // IsOverflow and IsZero keep their values from the last numeric check.
                    _IsNumber = false;
                    _NotNumber = true;
                    _IsError = true;
                    _NotError = false;
                }

            }
            else//change to Enable
            {
                // Colour is set in steps and the last step wins: the base colour here, then Orange
                // for range, then LightPink for zero.
                if (NVerify.查是數字(this.Text))
                { if (_Mandatory) this.BackColor = Color.LightYellow; else this.BackColor = System.Drawing.SystemColors.Window; }
                else
                    this.BackColor = System.Drawing.Color.Tomato;

                if (NVerify.查是數字(this.Text))
                {
                    _IsNumber = true;
                    _NotNumber = false;

                    if (!FitsDecimal(this.Text) || (Convert.ToDecimal(this.Text) > Maximum) ||
                        (Convert.ToDecimal(this.Text) < Minimum))
                    {
                        _IsOverflow = true;
                        _NotOverflow = false;
                        this.BackColor = System.Drawing.Color.Orange;
                    }
                    else
                    {
                        _IsOverflow = false;
                        _NotOverflow = true;
                        if (_Mandatory) this.BackColor = Color.LightYellow; else this.BackColor = System.Drawing.SystemColors.Window;
                    }

                    // This runs after the range check, so LightPink wins over Orange. Example:
                    // Minimum 1, Maximum 10, Text "0" and AllowZero false give IsOverflow true,
                    // IsError true and LightPink.
                    if (FitsDecimal(this.Text) && Convert.ToDecimal(this.Text) == 0)
                    {
                        _IsZero = true;
                        _NotZero = false;
                        if (!_AllowZero) this.BackColor = System.Drawing.Color.LightPink;
                    }
                    else
                    {
                        _IsZero = false;
                        _NotZero = true;
                    }

                    if (_NotOverflow)
                        if (!_AllowZero && _IsZero)
                        {
                            _IsError = true;
                            _NotError = false;
                        }
                        else
                        {
                            _IsError = false;
                            _NotError = true;
                        }
                    else
                    {
                        _IsError = true;
                        _NotError = false;
                    }

                }
                else
                {
                    _IsNumber = false;
                    _NotNumber = true;
                    _IsError = true;
                    _NotError = false;
                }
            }

        }

        private static bool FitsDecimal(string s)
        {
            try { Convert.ToDecimal(s); return true; }
            catch (OverflowException) { return false; }
        }
        #endregion
        #endregion

    }
}

#pragma warning restore 1591 
