/*
 * Runs the company data model and two repositories against a freshly created company database, and
 * checks the schema, the choice of print layout, a save and reload, and document numbering. The
 * constructor builds the database and points the shared session at it. Dispose clears the session
 * and drops the database. xUnit makes a new instance for each test, so each test starts from an
 * empty schema. Belonging to the "Mapper" collection keeps these tests from running in parallel
 * with the other classes of that collection, which also set the static session.
 */
using System;
using System.Linq;
using GestionaleSempliceDataModels;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// Each test runs on a fresh company database made from 004's GestionaleSemplice.sql.
    /// </summary>
    [Collection("Mapper")]
    public class CompanyDbTests : IDisposable
    {
        readonly string connection;

        public CompanyDbTests()
        {
            // CreateDatabase returns the connection string of the database it made from the
            // script, and that same string is later handed to DropDatabase.
            connection = TestSetup.CreateDatabase("gstest_az", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
            // The tests create models and repositories without a connection argument, so those
            // objects are expected to reach this database through this session value.
            CurrentSession.DbConnection = connection;
        }

        public void Dispose()
        {
            CurrentSession.DbConnection = null;
            TestSetup.DropDatabase(connection);
        }

        [Fact]
        public void EveryEntitySetReadsFromTheShippedSchema()
        {
            using (var db = new GSDataModel())
            {
                // Every generic public property of the model is taken as an entity set, and the
                // set is fetched by its element type.
                foreach (var p in typeof(GSDataModel).GetProperties().Where(p => p.PropertyType.IsGenericType))
                {
                    var set = db.Set(p.PropertyType.GetGenericArguments()[0]);
                    // Enumerating forces a real query for the set. A failure is rethrown with the
                    // property name and the innermost message, so a schema mismatch names its own
                    // set.
                    try { foreach (var row in set) { } }
                    catch (Exception ex) { throw new Exception(p.Name + ": " + (ex.InnerException ?? ex).Message, ex); }
                }
            }
        }

        [Fact]
        public void LayoutsOfTheSubtypeAndGeneralOnesAreOffered()
        {
            using (var db = new GSDataModel())
            {
                // There is one general layout for document type 4 with no invoice subtype, and two
                // layouts tied to subtypes 4 and 3. Only the general layout and the subtype 4
                // layout are marked as default.
                db.Bas_LayoutStampa.Add(new Bas_LayoutStampa { Nome = "Generale", IdTipoDoc = 4, flgPredefinito = true });
                db.Bas_LayoutStampa.Add(new Bas_LayoutStampa { Nome = "Acconto", IdTipoDoc = 4, IdTipoFattura = 4, flgPredefinito = true });
                db.Bas_LayoutStampa.Add(new Bas_LayoutStampa { Nome = "Differita", IdTipoDoc = 4, IdTipoFattura = 3 });
                db.SaveChanges();
            }
            using (var repo = new RepoLayoutStampa())
            {
                // For subtype 4 the list holds the subtype's own layout plus the general one, and
                // the default is the subtype's, so a subtype default is expected to win over the
                // general default.
                Assert.Equal(new[] { "Acconto", "Generale" }, repo.ListaRepoLayoutStampaFilter(4, 4).Select(k => k.Value));
                Assert.Equal("Acconto", repo.PredefinitoFilter(4, 4).Value);
                Assert.Equal(new[] { "Differita", "Generale" }, repo.ListaRepoLayoutStampaFilter(4, 3).Select(k => k.Value));
                // Subtype 3's layout is not marked as default, so the general default is chosen.
                // Subtype 0 matches no subtype layout and gets only the general one.
                Assert.Equal("Generale", repo.PredefinitoFilter(4, 3).Value);
                Assert.Equal(new[] { "Generale" }, repo.ListaRepoLayoutStampaFilter(4, 0).Select(k => k.Value));
            }
        }

        [Fact]
        public void CustomerWithAddressIsSavedAndReadBack()
        {
            using (var db = new GSDataModel())
            {
                var c = new Cliente { ragioneSociale = "Rossi Srl", attivo = true, sconto = 2.5m };
                c.IndirizzoCliente.Add(new IndirizzoCliente { indirizzo = "Via Roma 1", IdTipoIndirizzo = 1, Comune = new Comune { Nome = "Milano", CAP = "20100" }, attivo = true });
                db.Cliente.Add(c);
                db.SaveChanges();
            }
            // A second context reads back from the database rather than from the entities the
            // first context was tracking. Single also checks that exactly one customer and one
            // address were written, with the new municipality saved along with the address.
            using (var db = new GSDataModel())
            {
                Cliente c = db.Cliente.Single();
                Assert.Equal(2.5m, c.sconto);
                IndirizzoCliente a = c.IndirizzoCliente.Single();
                Assert.Equal("Via Roma 1", a.indirizzo);
                Assert.Equal("Milano", a.Comune.Nome);
            }
        }

        static Ordine Doc(GSDataModel db, byte tipologia, DateTime data, long numero)
        {
            // Saves at once so that each order gets its key. The currency is the first currency
            // row of the schema, and First throws if the script ships none.
            var o = new Ordine { tipologia = tipologia, dataOrdine = data, numero = numero, IdValuta = db.Bas_Valute.First().IdValuta };
            db.Ordine.Add(o);
            db.SaveChanges();
            return o;
        }

        [Fact]
        public void NextNumberPerYearWithCreditNotesSharedOrNot()
        {
            using (var db = new GSDataModel())
            {
                // There is one type 1 document in the previous year numbered 40, two type 1
                // documents this year numbered 5 and 7, and one type 2 document numbered 8.
                Doc(db, 1, new DateTime(2025, 12, 1), 40);
                Doc(db, 1, new DateTime(2026, 3, 10), 5);
                Doc(db, 1, new DateTime(2026, 3, 20), 7);
                Doc(db, 2, new DateTime(2026, 3, 25), 8);
            }
            using (var repo = new RepoOrdini())
            {
                // With the last argument true only type 1 counts, giving 7 + 1 = 8. With false the
                // type 2 number also counts, giving 8 + 1 = 9. The previous year gives 40 + 1 =
                // 41, and type 3, which has no documents, starts at 1.
                Assert.Equal(8, repo.getNewProgressivo(1, 2026, 0, true));
                Assert.Equal(9, repo.getNewProgressivo(1, 2026, 0, false));
                Assert.Equal(41, repo.getNewProgressivo(1, 2025, 0, true));
                Assert.Equal(1, repo.getNewProgressivo(3, 2026, 0, false));
            }
        }

        [Fact]
        public void NumberMustFollowDateOrder()
        {
            using (var db = new GSDataModel())
            {
                Doc(db, 1, new DateTime(2026, 3, 10, 9, 0, 0), 5);
                Ordine seventh = Doc(db, 1, new DateTime(2026, 3, 20, 18, 30, 0), 7);

                // With number 5 dated earlier and number 7 dated later, 6 on a date between them
                // fits. Number 8 would follow 7 while dated before it, number 4 would precede 5
                // while dated after it, and 7 repeats an existing number when no id excludes the
                // existing document.
                Assert.True(RepoOrdini.ValidaProgressivo(db, 6, 0, 1, new DateTime(2026, 3, 15), 0, true));
                Assert.False(RepoOrdini.ValidaProgressivo(db, 8, 0, 1, new DateTime(2026, 3, 15), 0, true));
                Assert.False(RepoOrdini.ValidaProgressivo(db, 4, 0, 1, new DateTime(2026, 3, 15), 0, true));
                Assert.False(RepoOrdini.ValidaProgressivo(db, 7, 0, 1, new DateTime(2026, 3, 20), 0, true));
                // Same day, whatever the time: a document is checked against the others only.
                Assert.True(RepoOrdini.ValidaProgressivo(db, 7, (int)seventh.idOrdine, 1, new DateTime(2026, 3, 20, 8, 0, 0), 0, true));
            }
        }
    }
}
