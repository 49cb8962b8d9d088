/*
 * Adds to the WinForms grid a catalogue of ready-made cell styles that callers read and then
 * attach to columns or cells. Each style is a DataGridViewCellStyle kept in its own field, created
 * once with the control, and its property getter rewrites that same object on every read before
 * returning it. The getters take the date, quantity, currency, price and percent format strings
 * and three highlight colours from the shared settings on CalvaFen.NVar, reached through the
 * DrabeNix alias. A highlight colour is applied only while both EDITABLE_FORM and EDITABLE_USER
 * are true. Since all of this is read at get time, a later change to those settings reaches a
 * style object only when its getter runs again.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ObvoVikControl
{
    using DrabeNix = CalvaFen; // DrabeNix keeps no NVar: the settings it names are CalvaFen.NVar's.
    /// <summary>
    /// A DataGridView that adds the style getters and a designer component container and overrides
    /// only Dispose, so rows, columns and data binding behave as in the base grid.
    /// </summary>
    public class dgvGridStyle : DataGridView
    {
        /// <summary>
        /// Container created by InitializeComponent and released in Dispose(bool); nothing in this
        /// class adds anything to it.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// One cached style object per getter. Each field is built with the control and never
        /// replaced, so every read of the matching property returns the same instance. A read
        /// resets only the members that getter assigns; anything a caller sets elsewhere on the
        /// returned object, such as ForeColor, stays on it for later reads.
        /// </summary>
        DataGridViewCellStyle styNormal = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatory = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnly = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOne = new DataGridViewCellStyle();

        /// <summary>
        /// Date styles are centred and take their format from NVar.FORMAT_DATE; only the read-only
        /// one looks at the editing flags.
        /// </summary>
        DataGridViewCellStyle styDate = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyDate = new DataGridViewCellStyle();
        
        /// <summary>
        /// Each numeric family below follows one pattern: a plain style that is always window
        /// coloured, then Mandatory, ReadOnly, EitherOne and ReadOnlyBold styles, where present,
        /// that differ only in back colour and, for the bold one, font.
        /// </summary>
        DataGridViewCellStyle styQuantity = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryQuantity = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyQuantity = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOneQuantity = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldQuantity = new DataGridViewCellStyle();
     
        DataGridViewCellStyle styCurrency = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryCurrency = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyCurrency = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOneCurrency = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldCurrency = new DataGridViewCellStyle();
 
        DataGridViewCellStyle styPrice = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryPrice = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyPrice = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOnePrice = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldPrice = new DataGridViewCellStyle();

        /// <summary>
        /// Index styles hard-code the "f1" format instead of reading it from NVar.
        /// </summary>
        DataGridViewCellStyle styIndex = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryIndex = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyIndex = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOneIndex = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldIndex = new DataGridViewCellStyle();
 
        /// <summary>
        /// Integer styles hard-code the "n0" format instead of reading it from NVar.
        /// </summary>
        DataGridViewCellStyle styInteger = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryInteger = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyInteger = new DataGridViewCellStyle();
        DataGridViewCellStyle styEitherOneInteger = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldInteger = new DataGridViewCellStyle();

        /// <summary>
        /// Percent styles take NVar.FORMAT_PERCENT and have no EitherOne member.
        /// </summary>
        DataGridViewCellStyle styPercent = new DataGridViewCellStyle();
        DataGridViewCellStyle styMandatoryPercent = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyPercent = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoldPercent = new DataGridViewCellStyle();

        /// <summary>
        /// Boolean styles are centred, set no Format and use false rather than a dash as their null
        /// value.
        /// </summary>
        DataGridViewCellStyle styBoolean = new DataGridViewCellStyle();
        DataGridViewCellStyle styReadOnlyBoolean = new DataGridViewCellStyle();

        /// <summary>
        /// The button style sets only its null value and alignment and leaves its back colour
        /// untouched.
        /// </summary>
        DataGridViewCellStyle styButton = new DataGridViewCellStyle();
        
        public dgvGridStyle()
        {
            // Only builds the components container; the style fields already exist at this point
            // because their initializers run before the constructor body.
            InitializeComponent();
        }
        //normal
        public DataGridViewCellStyle Style_Normal
        {
            get
            {
                // The plain style is window coloured whatever the editing flags say, and it never
                // sets Format or Alignment, so those stay at the defaults unless a caller changes
                // them on the returned object.
                styNormal.BackColor = System.Drawing.SystemColors.Window;
                // The grid shows NullValue for a null or DBNull cell value, so empty cells read as
                // a dash rather than blank; every text and number style here uses the same marker.
                styNormal.NullValue = "-";
                return styNormal;
            }

        }
        //Mandatory
        public DataGridViewCellStyle Style_Mandatory
        {
            get
            {
                // Highlight only when both flags are true. With EDITABLE_FORM true but
                // EDITABLE_USER false, or the other way round, the else branch sets the window
                // colour instead, so with either flag off the grid shows no mandatory marking.
                // Every Mandatory, ReadOnly and EitherOne getter below repeats this same test.
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styMandatory.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatory.BackColor = SystemColors.Window;
                }
                styMandatory.NullValue = "-";
                return styMandatory;
            }
        }
        //ReadOnly
        public DataGridViewCellStyle Style_ReadOnly
        {
            get
            {
                // Same two-flag test but with COLOR_READ_ONLY. When editing is off, read-only
                // cells end up the same window colour as mandatory and plain ones, so they can no
                // longer be told apart by colour.
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnly.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnly.BackColor = SystemColors.Window;
                }
                styReadOnly.NullValue = "-";
                return styReadOnly;
            }
        }
        //EitherOne
        public DataGridViewCellStyle Style_EitherOne
        {
            get
            {
                // Uses COLOR_EITHER_ONE under the same rule. The colour is read from NVar on each
                // get, so a new value set there shows up at the next read.
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styEitherOne.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOne.BackColor = System.Drawing.SystemColors.Window;
                }
                styEitherOne.NullValue = "-";
                return styEitherOne;
            }
        }
        public DataGridViewCellStyle Style_Date
        {
            get
            {
                // Unlike the read-only date style, the plain date style runs no flag test and is
                // always window coloured.
                styDate.BackColor = System.Drawing.SystemColors.Window;
                styDate.Alignment = DataGridViewContentAlignment.MiddleCenter;
                // Format is read from NVar.FORMAT_DATE on each get, so a format assigned after the
                // first read still takes effect on the next one.
                styDate.Format = DrabeNix.NVar.FORMAT_DATE;
                styDate.NullValue = "-";
                return styDate;
            }

        }
        public DataGridViewCellStyle Style_ReadOnlyDate
        {
            get
            {
                // Read-only date: colour follows the two-flag rule, while alignment, format and
                // null value match the plain date style.
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyDate.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyDate.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyDate.Alignment = DataGridViewContentAlignment.MiddleCenter;
                styReadOnlyDate.Format = DrabeNix.NVar.FORMAT_DATE;
                styReadOnlyDate.NullValue = "-";
                return styReadOnlyDate;
            }
        }


        //Quantity
        public DataGridViewCellStyle Style_Quantity
        {
            get
            {
                styQuantity.BackColor = System.Drawing.SystemColors.Window;
                // Numeric styles are right-aligned; date, boolean and button styles are centred.
                styQuantity.Alignment = DataGridViewContentAlignment.MiddleRight;
                // Quantity format comes from NVar.FORMAT_QUANTITY and is shared by all five
                // quantity styles, so changing it there changes each one at its next read.
                styQuantity.Format = DrabeNix.NVar.FORMAT_QUANTITY;
                styQuantity.NullValue = "-";
                return styQuantity;
            }
        }

        //MandatoryQuantity
        public DataGridViewCellStyle Style_MandatoryQuantity
        {
            get
            {
                // With both flags true a mandatory quantity cell gets COLOR_MANDATORY plus the
                // quantity format. Set EDITABLE_USER to false and the next read puts the window
                // colour back but keeps the format and alignment.
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styMandatoryQuantity.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryQuantity.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryQuantity.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryQuantity.Format = DrabeNix.NVar.FORMAT_QUANTITY;
                styMandatoryQuantity.NullValue = "-";
                return styMandatoryQuantity;
            }
        }
        //ReadOnlyQuantity
        public DataGridViewCellStyle Style_ReadOnlyQuantity
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyQuantity.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyQuantity.BackColor = System.Drawing.SystemColors.Window;
                }
                // Everything after the colour choice is set the same way whichever branch ran, so
                // only BackColor depends on the editing flags.
                styReadOnlyQuantity.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyQuantity.Format = DrabeNix.NVar.FORMAT_QUANTITY;
                styReadOnlyQuantity.NullValue = "-";
                return styReadOnlyQuantity;
            }
        }
        //EitherOne Quantity
        public DataGridViewCellStyle Style_EitherOneQuantity
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styEitherOneQuantity.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOneQuantity.BackColor = System.Drawing.SystemColors.Window;
                }
                // Either-one quantity: same format and alignment as the other quantity styles,
                // with only the highlight colour differing.
                styEitherOneQuantity.Alignment = DataGridViewContentAlignment.MiddleRight;
                styEitherOneQuantity.Format = DrabeNix.NVar.FORMAT_QUANTITY;
                styEitherOneQuantity.NullValue = "-";
                return styEitherOneQuantity;
            }
        }
        //ReadOnlyBoldQuantity
        public DataGridViewCellStyle Style_ReadOnlyBoldQuantity
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldQuantity.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldQuantity.BackColor = System.Drawing.SystemColors.Window;
                }
                // A new Font is built from the grid's current Font with its style set to Bold
                // alone, so an italic grid font yields a bold, non-italic one. This runs on every
                // read, so a later change to the grid's Font is followed at the next read, and the
                // Font the style held before is replaced.
                styReadOnlyBoldQuantity.Font = new Font(this.Font, FontStyle.Bold);
                styReadOnlyBoldQuantity.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldQuantity.Format = DrabeNix.NVar.FORMAT_QUANTITY;
                styReadOnlyBoldQuantity.NullValue = "-";
                return styReadOnlyBoldQuantity;
            }
        }
        //Currency
        public DataGridViewCellStyle Style_Currency
        {
            get
            {
                styCurrency.BackColor = System.Drawing.SystemColors.Window;
                styCurrency.Alignment = DataGridViewContentAlignment.MiddleRight;
                // Currency format comes from NVar.FORMAT_CURRENCY and is shared by all five
                // currency styles.
                styCurrency.Format = DrabeNix.NVar.FORMAT_CURRENCY;
                styCurrency.NullValue = "-";
                return styCurrency;
            }
        }
        //MandatoryCurrency
        public DataGridViewCellStyle Style_MandatoryCurrency
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Mandatory currency: colour follows the two-flag rule, and the format is the
                    // same currency format as the plain style.
                    styMandatoryCurrency.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryCurrency.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryCurrency.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryCurrency.Format = DrabeNix.NVar.FORMAT_CURRENCY;
                styMandatoryCurrency.NullValue = "-";
                return styMandatoryCurrency;
            }
        }
        //ReadOnlyCurrency
        public DataGridViewCellStyle Style_ReadOnlyCurrency
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only currency shows COLOR_READ_ONLY only while both flags are true,
                    // like every other read-only style here.
                    styReadOnlyCurrency.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyCurrency.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyCurrency.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyCurrency.Format = DrabeNix.NVar.FORMAT_CURRENCY;
                styReadOnlyCurrency.NullValue = "-";
                return styReadOnlyCurrency;
            }
        }
        //EitherOne Currency
        public DataGridViewCellStyle Style_EitherOneCurrency
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Either-one currency: COLOR_EITHER_ONE while both flags are true, otherwise
                    // the window colour.
                    styEitherOneCurrency.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOneCurrency.BackColor = SystemColors.Window;
                }
                styEitherOneCurrency.Alignment = DataGridViewContentAlignment.MiddleRight;
                styEitherOneCurrency.Format = DrabeNix.NVar.FORMAT_CURRENCY;
                styEitherOneCurrency.NullValue = "-";
                return styEitherOneCurrency;
            }
        }
        //ReadOnlyBold Currency
        public DataGridViewCellStyle Style_ReadOnlyBoldCurrency
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldCurrency.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldCurrency.BackColor = System.Drawing.SystemColors.Window;
                }
                // Bold currency builds its font the same way as the bold quantity style, from
                // whatever the grid's Font is at the time of the read.
                styReadOnlyBoldCurrency.Font = new Font(this.Font,FontStyle.Bold);
                styReadOnlyBoldCurrency.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldCurrency.Format = DrabeNix.NVar.FORMAT_CURRENCY;
                styReadOnlyBoldCurrency.NullValue = "-";
                return styReadOnlyBoldCurrency;
            }
        }



        //Price
        public DataGridViewCellStyle Style_Price
        {
            get
            {
                styPrice.BackColor = System.Drawing.SystemColors.Window;
                styPrice.Alignment = DataGridViewContentAlignment.MiddleRight;
                // Price format comes from NVar.FORMAT_PRICE, which is separate from the currency
                // format, so the two families can show different numbers of decimals.
                styPrice.Format = DrabeNix.NVar.FORMAT_PRICE;
                styPrice.NullValue = "-";
                return styPrice;
            }
        }
        //MandatoryPrice
        public DataGridViewCellStyle Style_MandatoryPrice
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Mandatory price: same two-flag colour rule as the other mandatory styles,
                    // using the price format.
                    styMandatoryPrice.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryPrice.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryPrice.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryPrice.Format = DrabeNix.NVar.FORMAT_PRICE;
                styMandatoryPrice.NullValue = "-";
                return styMandatoryPrice;
            }
        }
        //ReadOnly Price
        public DataGridViewCellStyle Style_ReadOnlyPrice
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only price: COLOR_READ_ONLY only while both editing flags are true.
                    styReadOnlyPrice.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyPrice.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyPrice.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyPrice.Format = DrabeNix.NVar.FORMAT_PRICE;
                styReadOnlyPrice.NullValue = "-";
                return styReadOnlyPrice;
            }
        }
        //EitherOne Price
        public DataGridViewCellStyle Style_EitherOnePrice
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Either-one price: COLOR_EITHER_ONE only while both editing flags are true.
                    styEitherOnePrice.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOnePrice.BackColor = System.Drawing.SystemColors.Window;
                }
                styEitherOnePrice.Alignment = DataGridViewContentAlignment.MiddleRight;
                styEitherOnePrice.Format = DrabeNix.NVar.FORMAT_PRICE;
                styEitherOnePrice.NullValue = "-";
                return styEitherOnePrice;
            }
        }
        //ReadOnlyBoldPrice
        public DataGridViewCellStyle Style_ReadOnlyBoldPrice
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldPrice.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldPrice.BackColor = System.Drawing.SystemColors.Window;
                }
                // Bold price replaces its Font on each read, so anything a caller assigned to this
                // style's Font is overwritten by the next read.
                styReadOnlyBoldPrice.Font = new Font(this.Font, FontStyle.Bold);
                styReadOnlyBoldPrice.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldPrice.Format = DrabeNix.NVar.FORMAT_PRICE;
                styReadOnlyBoldPrice.NullValue = "-";
                return styReadOnlyBoldPrice;
            }
        }

        //Index 
        public DataGridViewCellStyle Style_Index
        {
            get
            {
                styIndex.BackColor = System.Drawing.SystemColors.Window;
                styIndex.Alignment = DataGridViewContentAlignment.MiddleRight;
                // "f1" is the standard fixed-point format with one decimal in the current culture:
                // 3.14159 shows as 3.1 and 7 as 7.0.
                styIndex.Format = "f1";
                styIndex.NullValue = "-";
                return styIndex;
            }
        }
        //MandatoryIndex
        public DataGridViewCellStyle Style_MandatoryIndex
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Mandatory index: colour follows the two-flag rule, and the format is the
                    // same "f1" as the plain index style.
                    styMandatoryIndex.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryIndex.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryIndex.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryIndex.Format = "f1";
                styMandatoryIndex.NullValue = "-";
                return styMandatoryIndex;
            }
        }
        //ReadOnly Index
        public DataGridViewCellStyle Style_ReadOnlyIndex
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only index keeps "f1", so a read-only value of 12.25 still shows one
                    // decimal.
                    styReadOnlyIndex.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyIndex.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyIndex.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyIndex.Format = "f1";
                styReadOnlyIndex.NullValue = "-";
                return styReadOnlyIndex;
            }
        }
        //EitherOne Index
        public DataGridViewCellStyle Style_EitherOneIndex
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Either-one index: COLOR_EITHER_ONE only while both flags are true, otherwise
                    // the window colour.
                    styEitherOneIndex.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOneIndex.BackColor = System.Drawing.SystemColors.Window;
                }
                styEitherOneIndex.Alignment = DataGridViewContentAlignment.MiddleRight;
                styEitherOneIndex.Format = "f1";
                styEitherOneIndex.NullValue = "-";
                return styEitherOneIndex;
            }
        }
        //ReadOnlyBoldIndex
        public DataGridViewCellStyle Style_ReadOnlyBoldIndex
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldIndex.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldIndex.BackColor = System.Drawing.SystemColors.Window;
                }
                // The bold index font takes the grid's family and size at read time and changes
                // only the style.
                styReadOnlyBoldIndex.Font = new Font(this.Font, FontStyle.Bold);
                styReadOnlyBoldIndex.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldIndex.Format = "f1";
                styReadOnlyBoldIndex.NullValue = "-";
                return styReadOnlyBoldIndex;
            }
        }

        //Integer
        public DataGridViewCellStyle Style_Integer
        {
            get
            {
                styInteger.BackColor = System.Drawing.SystemColors.Window;
                styInteger.Alignment = DataGridViewContentAlignment.MiddleRight;
                // "n0" is the standard number format with group separators and no decimals: under
                // an en-US culture 1234567 shows as 1,234,567 and 2.6 shows as 3.
                styInteger.Format = "n0";
                styInteger.NullValue = "-";
                return styInteger;
            }
        }
        //MandatoryInteger
        public DataGridViewCellStyle Style_MandatoryInteger
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Mandatory integer: colour follows the two-flag rule, with the same "n0"
                    // format as the plain integer style.
                    styMandatoryInteger.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryInteger.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryInteger.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryInteger.Format = "n0";
                styMandatoryInteger.NullValue = "-";
                return styMandatoryInteger;
            }
        }
        //ReadOnly Integer
        public DataGridViewCellStyle Style_ReadOnlyInteger
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only integer: COLOR_READ_ONLY while both flags are true, otherwise the
                    // window colour.
                    styReadOnlyInteger.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyInteger.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyInteger.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyInteger.Format = "n0";
                styReadOnlyInteger.NullValue = "-";
                return styReadOnlyInteger;
            }
        }
        //EitherOne Integer
        public DataGridViewCellStyle Style_EitherOneInteger
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Either-one integer: COLOR_EITHER_ONE while both flags are true, otherwise
                    // the window colour.
                    styEitherOneInteger.BackColor = DrabeNix.NVar.COLOR_EITHER_ONE;
                }
                else
                {
                    styEitherOneInteger.BackColor = System.Drawing.SystemColors.Window;
                }
                styEitherOneInteger.Alignment = DataGridViewContentAlignment.MiddleRight;
                styEitherOneInteger.Format = "n0";
                styEitherOneInteger.NullValue = "-";
                return styEitherOneInteger;
            }
        }
        //ReadOnlyBoldInteger
        public DataGridViewCellStyle Style_ReadOnlyBoldInteger
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldInteger.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldInteger.BackColor = System.Drawing.SystemColors.Window;
                }
                // Bold integer: same font rebuild as the other bold styles, so the returned
                // style's Font always matches the grid's current Font in bold.
                styReadOnlyBoldInteger.Font = new Font(this.Font, FontStyle.Bold);
                styReadOnlyBoldInteger.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldInteger.Format = "n0";
                styReadOnlyBoldInteger.NullValue = "-";
                return styReadOnlyBoldInteger;
            }
        }


        //Percent
        public DataGridViewCellStyle Style_Percent
        {
            get
            {
                styPercent.BackColor = System.Drawing.SystemColors.Window;
                styPercent.Alignment = DataGridViewContentAlignment.MiddleRight;
                // Percent format comes from NVar.FORMAT_PERCENT; how a stored value scales on
                // display depends entirely on that string.
                styPercent.Format = DrabeNix.NVar.FORMAT_PERCENT;
                styPercent.NullValue = "-";
                return styPercent;
            }
        }
        //MandatoryPercent
        public DataGridViewCellStyle Style_MandatoryPercent
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Mandatory percent: colour follows the two-flag rule, with the same percent
                    // format as the plain style.
                    styMandatoryPercent.BackColor = DrabeNix.NVar.COLOR_MANDATORY;
                }
                else
                {
                    styMandatoryPercent.BackColor = System.Drawing.SystemColors.Window;
                }
                styMandatoryPercent.Alignment = DataGridViewContentAlignment.MiddleRight;
                styMandatoryPercent.Format = DrabeNix.NVar.FORMAT_PERCENT;
                styMandatoryPercent.NullValue = "-";
                return styMandatoryPercent;
            }
        }
        //ReadOnly Percent
        public DataGridViewCellStyle Style_ReadOnlyPercent
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only percent: COLOR_READ_ONLY only while both flags are true.
                    styReadOnlyPercent.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyPercent.BackColor = System.Drawing.SystemColors.Window;
                }
                styReadOnlyPercent.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyPercent.Format = DrabeNix.NVar.FORMAT_PERCENT;
                styReadOnlyPercent.NullValue = "-";
                return styReadOnlyPercent;
            }
        }
        //ReadOnlyBoldPercent
        public DataGridViewCellStyle Style_ReadOnlyBoldPercent
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    styReadOnlyBoldPercent.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoldPercent.BackColor = System.Drawing.SystemColors.Window;
                }
                // Bold percent rebuilds its font from the grid's Font like the other bold styles,
                // then applies the percent format.
                styReadOnlyBoldPercent.Font = new Font(this.Font, FontStyle.Bold);
                styReadOnlyBoldPercent.Alignment = DataGridViewContentAlignment.MiddleRight;
                styReadOnlyBoldPercent.Format = DrabeNix.NVar.FORMAT_PERCENT;
                styReadOnlyBoldPercent.NullValue = "-";
                return styReadOnlyBoldPercent;
            }
        }
        //Boolean
        public DataGridViewCellStyle Style_Boolean
        {
            get
            {
                styBoolean.BackColor = SystemColors.Window;
                styBoolean.Alignment = DataGridViewContentAlignment.MiddleCenter;
                // NullValue false makes a null or DBNull value display as false rather than as the
                // dash used by the other styles.
                styBoolean.NullValue = false;
                return styBoolean;
            }
        }
        //ReadOnlyBoolean
        public DataGridViewCellStyle Style_ReadOnlyBoolean
        {
            get
            {
                if (DrabeNix.NVar.EDITABLE_FORM == true && DrabeNix.NVar.EDITABLE_USER == true)
                {
                    // Read-only boolean: the two-flag colour rule applies, and centring and the
                    // false null value match the plain boolean style.
                    styReadOnlyBoolean.BackColor = DrabeNix.NVar.COLOR_READ_ONLY;
                }
                else
                {
                    styReadOnlyBoolean.BackColor = SystemColors.Window;
                }
                styReadOnlyBoolean.Alignment = DataGridViewContentAlignment.MiddleCenter;
                styReadOnlyBoolean.NullValue = false;
                return styReadOnlyBoolean;
            }
        }
        //Button
        public DataGridViewCellStyle Style_Button
        {
            get
            {
                // BackColor is never assigned here, so a new style keeps the empty colour and the
                // grid resolves it from inherited styles.
                styButton.NullValue = "-";
                styButton.Alignment = DataGridViewContentAlignment.MiddleCenter;
                return styButton;
            }
        }

        /// <summary>
        /// 使用されているリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            // The components container is released only when disposing is true; base.Dispose runs
            // after that either way, so the grid itself is torn down after its components.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

        #endregion
    }
}
