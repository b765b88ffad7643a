/*
 * Tests GLDataFunctions against throwaway Access-style files. Open gives one DatabaseFunctionBL
 * two slots, a main catalog on 0 and a company file on 1, creates the tables the tested methods
 * read and points the functions object at company 1. Each test then changes those tables through
 * the same connection and checks how the results follow.
 */
using System.IO;
using vallaTro;
using Xunit;
using zalnoRex;

namespace zalnoRex.Tests
{
    public class GLDataFunctionsTests
    {
        private static string TempFile(string sName)
        {
            // The GUID suffix gives each call its own file, so tests never share data.
            return Path.Combine(Path.GetTempPath(), sName + "_" + System.Guid.NewGuid().ToString("N") + ".mdb");
        }

        // Main catalog (0) with the company's rounding rule, company file (1) with AR, AP and salary bookings.
        private static GLDataFunctions Open(out DatabaseFunctionBL bl)
        {
            bl = new DatabaseFunctionBL(0);
            bl.InitDB(0, 2, "", TempFile("main"), "", "", false);
            bl.InitDB(1, 2, "", TempFile("company"), "", "", false);
            bl.ExecuteSQL(0, "CREATE TABLE [MLB001] ([Cpynum] LONG, [Cpyround] LONG)");
            bl.ExecuteSQL(0, "INSERT INTO [MLB001] VALUES (1, 0)");
            bl.ExecuteSQL(1, "CREATE TABLE MLD005 (Debvoucher LONG, Debacctnum1 TEXT(20), Debacctnum2 TEXT(20), Debacctnum3 TEXT(20), Debacctnum4 TEXT(20), Debbookcode LONG)");
            bl.ExecuteSQL(1, "CREATE TABLE MLK005 (Krevoucher LONG, Kreacctnum1 TEXT(20), Kreacctnum2 TEXT(20), Kreacctnum3 TEXT(20), Kreacctnum4 TEXT(20), Krebookcode LONG)");
            bl.ExecuteSQL(1, "CREATE TABLE [Transaction Details] (Nr LONG, Account TEXT(20), [Opposite Account] TEXT(20), BookCode LONG)");
            var gl = new GLDataFunctions(0, bl);
            // CompanyNr 1 matches the Cpynum of the single MLB001 row, so GetRoundVal reads that
            // row's rule.
            gl.CompanyNr = 1;
            return gl;
        }

        [Fact]
        public void GetRoundVal_RoundsTheFractionByTheCompanyRule()
        {
            DatabaseFunctionBL bl;
            var gl = Open(out bl);
            // Rule 0 rounds to a step of 0.05: 12.437 becomes 12.45, and -2.437 becomes -2.45, so
            // negative amounts round by their size.
            Assert.Equal(12.45, gl.GetRoundVal(12.437), 10);   // rule 0: 0.05
            Assert.Equal(-2.45, gl.GetRoundVal(-2.437), 10);
            // The rule is changed without reopening anything, which shows GetRoundVal reads it
            // again on each call.
            bl.ExecuteSQL(0, "UPDATE [MLB001] SET [Cpyround] = 3 WHERE [Cpynum] = 1");
            Assert.Equal(5.0, gl.GetRoundVal(4.7), 10);        // rule 3: whole number
            bl.ExecuteSQL(0, "UPDATE [MLB001] SET [Cpyround] = 2 WHERE [Cpynum] = 1");
            Assert.Equal(4.7, gl.GetRoundVal(4.66), 10);       // rule 2: 0.1
            // Once the table is dropped the rule cannot be read, and the amount comes back
            // unchanged.
            bl.ExecuteSQL(0, "DROP TABLE [MLB001]");
            Assert.Equal(4.66, gl.GetRoundVal(4.66), 10);      // no rule to read: the amount stays
            // GetRoundValA still rounds to 0.01 after the drop, so it does not depend on MLB001.
            Assert.Equal(3.46, gl.GetRoundValA(3.456), 10);    // always 0.01
            Assert.Equal(-3.46, gl.GetRoundValA(-3.456), 10);
        }

        [Fact]
        public void GetFieldNameAndIndex_MatchAndRejectUnknown()
        {
            DatabaseFunctionBL bl;
            var gl = Open(out bl);
            // Indexes 0 to 22 round-trip, which makes 23 names in all.
            for (short i = 0; i <= 22; i++)
                Assert.Equal(i, gl.GetFieldIndex(gl.GetFieldName(i)));
            Assert.Equal("BkgAmountDebit", gl.GetFieldName(7));
            Assert.Equal("", gl.GetFieldName(23));
            // An unknown name maps to 0, which is also the index of a real field.
            Assert.Equal(0, gl.GetFieldIndex("NoSuchField"));
        }

        [Fact]
        public void ValidateAccountDel_RefusesAccountsWithOpenBookings()
        {
            DatabaseFunctionBL bl;
            var gl = Open(out bl);
            // A blocking booking can name the account in any of the four account columns, as 2000
            // in column 4 shows, or as the opposite account in Transaction Details, as with 3000.
            bl.ExecuteSQL(1, "INSERT INTO MLD005 VALUES (1, '1000', '', '', '', 0)");    // open AR booking
            bl.ExecuteSQL(1, "INSERT INTO MLK005 VALUES (2, '', '', '', '2000', 0)");    // open AP booking
            bl.ExecuteSQL(1, "INSERT INTO [Transaction Details] VALUES (3, '5000', '3000', 0)");
            bl.ExecuteSQL(1, "INSERT INTO MLD005 VALUES (4, '4000', '', '', '', 1)");    // booked: does not block
            Assert.False(gl.ValidateAccountDel("1000"));
            Assert.False(gl.ValidateAccountDel("2000"));
            Assert.False(gl.ValidateAccountDel("3000"));
            Assert.True(gl.ValidateAccountDel("4000"));
            Assert.True(gl.ValidateAccountDel("6000"));
            Assert.False(gl.ValidateAccountDel(""));
        }
    }
}
