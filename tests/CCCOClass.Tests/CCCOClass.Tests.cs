using System.IO;
using CCCOClass;
using vallaTro;
using Xunit;

namespace CCCOClass.Tests
{
    public class MivelorCCCOTests
    {
        // Company file database (engine 0) holding a chart of accounts with one row per rule.
        private static DatabaseFunctionBL OpenChart()
        {
            string sFile = Path.Combine(Path.GetTempPath(), "ccco_" + System.Guid.NewGuid().ToString("N") + ".mdb");
            var bl = new DatabaseFunctionBL(0);
            bl.InitDB(1, 2, "", sFile, "", "", false);
            bl.ExecuteSQL(1, "CREATE TABLE [Chart of Accounts] ([Code] TEXT(20), [Description] TEXT(50), [Kind] LONG, [Type] TEXT(5), " +
                "[CC Needed] BIT, [CC Fixed] BIT, [CC Not Allowed] BIT, [Cost Center] TEXT(20), " +
                "[CO Needed] BIT, [CO Fixed] BIT, [CO Not Allowed] BIT, [Cost Object] TEXT(20))");
            // 1000: CC required and fixed to CC1, CO forbidden.  2000: CC fixed without a default, CO required and free.
            // 3000: a heading (Kind 1), not postable.
            bl.ExecuteSQL(1, "INSERT INTO [Chart of Accounts] VALUES ('1000', 'Cash', 4, '1', True, True, False, 'CC1', False, False, True, 'CO9')");
            bl.ExecuteSQL(1, "INSERT INTO [Chart of Accounts] VALUES ('2000', 'Sales', 4, '3', False, True, False, '', True, False, False, 'CO1')");
            bl.ExecuteSQL(1, "INSERT INTO [Chart of Accounts] VALUES ('3000', 'Assets', 1, '1', False, False, False, '', False, False, False, '')");
            return bl;
        }

        private static mivelorCCCO Lookup(mivelorCCCO cc, string sMain, out bool bResult)
        {
            cc.MainAccount = sMain;
            cc.CCAccount = "CCX";
            cc.COAccount = "COX";
            bResult = cc.SetClassInfo();
            return cc;
        }

        [Fact]
        public void SetClassInfo_AppliesCostCentreAndCostObjectRules()
        {
            var bl = OpenChart();
            var cc = new mivelorCCCO(bl);
            bool bResult;

            Lookup(cc, "1000", out bResult);
            Assert.True(bResult);
            Assert.True(cc.Valid);
            Assert.Equal("Cash", cc.MainAccountDescription);
            Assert.True(cc.CCRequired && cc.CCFixed && !cc.CCNotAllowed);
            Assert.Equal("CC1", cc.CCAccount);          // fixed default wins over the caller's value
            Assert.True(cc.CONotAllowed && !cc.CORequired);
            Assert.Equal("", cc.COAccount);             // forbidden: cleared

            Lookup(cc, "2000", out bResult);
            Assert.True(bResult && cc.Valid);
            Assert.False(cc.CCFixed);                   // fixed without a default cannot be enforced
            Assert.Equal("CCX", cc.CCAccount);
            Assert.True(cc.CORequired && !cc.COFixed);
            Assert.Equal("COX", cc.COAccount);          // caller's value replaces the free default

            Lookup(cc, "3000", out bResult);
            Assert.False(bResult);
            Assert.False(cc.Valid);

            Lookup(cc, "9999", out bResult);
            Assert.False(bResult);
            Assert.False(cc.Valid);

            // A query that throws makes the lookup fail.
            bl.ExecuteSQL(1, "DROP TABLE [Chart of Accounts]");
            Lookup(cc, "1000", out bResult);
            Assert.False(bResult);
        }
    }
}
