/*
 * Checks what UnitOfWork.Commit does to a new Touroperator in garrofen_test: it gets a change
 * time, an unset Adres comes back empty, and Delete plus Commit keeps the row but marks it
 * deleted.
 */
using System.Linq;
using Garrofen.Data;
using Garrofen.Data.Models;
using SqlServerStandIn;
using Xunit;

namespace Garrofen.Tests
{
    public class UnitOfWorkTests
    {
        [Fact]
        public void CommitStampsChangeTimeAndEmptiesNullStringsAndDeleteOnlyMarks()
        {
            int id;
            using (var uow = new UnitOfWork(MariaDbSetup.ConnectionString("garrofen_test")))
            {
                var operatorRow = new Touroperator { Naam = "TO test" };
                uow.Touroperator.Add(operatorRow);
                uow.Commit();
                // ID is read after Commit, once the database has assigned it.
                id = operatorRow.ID;
                Assert.NotNull(operatorRow.DatumtijdLaatstGewijzigd);
                Assert.Equal("", operatorRow.Adres);

                uow.Touroperator.Delete(operatorRow);
                uow.Commit();
            }

            using (var uow = new UnitOfWork(MariaDbSetup.ConnectionString("garrofen_test")))
            {
                // A fresh UnitOfWork with AsNoTracking reads what was stored; Single would throw
                // if Delete had removed the row.
                var stored = uow.Touroperator.AsNoTracking().Single(t => t.ID == id);
                Assert.NotNull(stored.IsDeleted);
                Assert.Equal("", stored.Vrijveld1);
            }
        }
    }
}
