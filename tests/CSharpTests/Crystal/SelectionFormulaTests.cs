/*
 * Checks SelectionFormula.ToSql, which turns a record selection formula into SQL text and adds
 * each literal to the caller's list. Placeholders are numbered @p0, @p1 and so on in the order the
 * literals appear. Braced field names lose their braces, a field-to-field comparison takes no
 * parameter, and unknown words or unbalanced parentheses throw FormatException.
 */
using System;
using System.Collections.Generic;
using CrystalDecisions.CrystalReports.Engine;
using Xunit;

namespace CSharpTests.Crystal
{
    /// <summary>A record selection formula becomes a SQL condition with its values as parameters.</summary>
    public class SelectionFormulaTests
    {
        [Fact]
        public void ComparisonsAndLogicBecomeParameterisedSql()
        {
            var values = new List<object>();
            string sql = SelectionFormula.ToSql(
                "{Customer.CustomerID} >0 AND ({Communication.Place} <>'' OR NOT {Customer.DisconCustomer} = True)" +
                " AND {Item.Price} <= 2.5 AND {Company.CompanyName} = \"O'Neil\" AND {ProductItem.ItemID} <> {MaterialItem.ItemID}" +
                " AND {Transact.Contra} =FALSE AND {A.B} < 3 AND {A.C} >= -1 AND {A.D} > 0 AND {A.E} = 'x''y'",
                values);

            // Spacing around operators is normalised to one space each side, whatever the formula
            // had.
            Assert.Equal("Customer.CustomerID > @p0 AND (Communication.Place <> @p1 OR NOT Customer.DisconCustomer = @p2)" +
                         " AND Item.Price <= @p3 AND Company.CompanyName = @p4 AND ProductItem.ItemID <> MaterialItem.ItemID" +
                         " AND Transact.Contra = @p5 AND A.B < @p6 AND A.C >= @p7 AND A.D > @p8 AND A.E = @p9", sql);
            // Each literal's type follows its text: whole numbers become int, 2.5 becomes decimal,
            // True and FALSE become bool, and double- or single-quoted text becomes a string, with
            // '' reduced to one quote.
            Assert.Equal(new object[] { 0, "", true, 2.5m, "O'Neil", false, 3, -1, 0, "x'y" }, values.ToArray());
        }

        [Fact]
        public void DateRangesAndDateLiteralsBecomeDateParameters()
        {
            var values = new List<object>();
            string sql = SelectionFormula.ToSql(
                "{Transact.TransactDate} IN DATETIME (2024, 1, 5) TO DATETIME (2024, 1, 31)" +
                " AND {Offer.OfferDate} <= DateTime(2024,2,3,10,20,30) AND {JobPosition.PositionWEFrom} <= #2024-03-04#",
                values);

            // IN ... TO expands into a parenthesised >= and <= pair with two parameters. DATETIME
            // with or without time parts, and #...# literals, become DateTime values.
            Assert.Equal("(Transact.TransactDate >= @p0 AND Transact.TransactDate <= @p1)" +
                         " AND Offer.OfferDate <= @p2 AND JobPosition.PositionWEFrom <= @p3", sql);
            Assert.Equal(new object[] { new DateTime(2024, 1, 5), new DateTime(2024, 1, 31), new DateTime(2024, 2, 3, 10, 20, 30), new DateTime(2024, 3, 4) },
                         values.ToArray());
        }

        [Fact]
        public void UnknownWordsAndUnclosedParenthesesAreRefused()
        {
            // LIKE is not an accepted word, and the second formula never closes its parenthesis.
            Assert.Throws<FormatException>(() => SelectionFormula.ToSql("{A.B} LIKE 'x*'", new List<object>()));
            Assert.Throws<FormatException>(() => SelectionFormula.ToSql("({A.B} = 1", new List<object>()));
        }
    }
}
