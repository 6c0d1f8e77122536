/*
 * Runs the user services and business logic against a fresh core database that holds the shipped
 * administrator, and checks lookup by key, login and unique user names. The constructor first
 * initialises the mapper, then builds the database and sets the session's core connection. Dispose
 * clears that connection before dropping the database.
 */
using System;
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using GestionaleSempliceDataModels.Service.DBCoreUtenti;
using GSBLL.Utenti;
using JalleNor.Utenti;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// Runs on a fresh core database made from 004's DbCoreUtenti.sql (ADMIN / ADMIN, one
    /// Bas_DataBase row).
    /// </summary>
    [Collection("Mapper")]
    public class CoreUtentiTests : IDisposable
    {
        readonly string connection;

        public CoreUtentiTests()
        {
            TestSetup.InitMapper();
            connection = TestSetup.CreateDatabase("gstest_core", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/DbCoreUtenti.sql"));
            CurrentSession.DbCoreConnection = connection;
        }

        public void Dispose()
        {
            CurrentSession.DbCoreConnection = null;
            TestSetup.DropDatabase(connection);
        }

        [Fact]
        public void GetFindsRowsWithShortKeys()
        {
            using (var srv = new SrvDatUtenti())
            {
                // Get returns the row for an existing key and null for a missing one.
                Assert.Equal("ADMIN", srv.Get(1).Utente);
                Assert.Null(srv.Get(99));
            }
            // Bas_DataBase lives in the core database, not in the company one.
            CurrentSession.DbConnection = null;
            // No company database exists in this class, so clearing the company connection shows
            // that this service reads through the core connection alone.
            using (var srv = new SrvBas_DataBase())
            {
                Assert.Equal("GestionaleSemplice", srv.Get(1).NomeDataBase);
            }
        }

        [Fact]
        public void ShippedAdminLogsInAndAnInactiveUserDoesNot()
        {
            using (var bll = new BLLDatUtenti())
            {
                // The shipped account logs in, while a user stored with FlgAttivo 0 is refused
                // even with the right password.
                Assert.True(bll.ValidateUser(new DTOUtente { Utente = "ADMIN", Password = "ADMIN" }).IsValid);
                bll.Add(new DTOUtente { Utente = "LUCA", Password = "p", FlgAttivo = 0 });
                Assert.False(bll.ValidateUser(new DTOUtente { Utente = "LUCA", Password = "p" }).IsValid);
            }
        }

        [Fact]
        public void UserNamesStayUnique()
        {
            using (var bll = new BLLDatUtenti())
            {
                DTOUtente added = bll.Add(new DTOUtente { Utente = "MARIO", Password = "x", FlgAttivo = 1 });
                // The new id is above 1, which is the shipped administrator's key.
                Assert.True(added.IdUtente > 1);
                // Assert.Throws requires exactly Exception, so both a duplicate add and a rename
                // onto an existing name must throw the base type.
                Assert.Throws<Exception>(() => bll.Add(new DTOUtente { Utente = "ADMIN", Password = "y", FlgAttivo = 1 }));

                added.Utente = "ADMIN";
                Assert.Throws<Exception>(() => bll.Update(added, added.IdUtente));

                added.Utente = "MARIO";
                added.Password = "nuova";
                // Putting back the user's own name lets the update through with a new password.
                bll.Update(added, added.IdUtente);
            }
            using (var bll = new BLLDatUtenti())
            {
                // A new instance checks the stored data, and only the new password is accepted.
                Assert.True(bll.ValidateUser(new DTOUtente { Utente = "MARIO", Password = "nuova" }).IsValid);
                Assert.False(bll.ValidateUser(new DTOUtente { Utente = "MARIO", Password = "x" }).IsValid);
            }
        }
    }
}
