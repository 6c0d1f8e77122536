/*
 * Exercises e-invoice XML creation and its sending states through GSFattura and the DAL, and the
 * scheduling and listing of actions through RepoAzioni, each on a fresh company database. The
 * constructor creates the database, sets the session connection and makes a temporary output
 * folder, and Dispose undoes all three. Test data is loaded with Run, which executes whole
 * multi-statement scripts.
 */
using System;
using System.IO;
using System.Linq;
using FEImplementation;
using FEImplementation.Services;
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Azioni;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// The e-invoice XML of 001 (GSFattura and the FE_* procedures through its DAL) and the action
    /// rules of RepoAzioni, on a fresh company database with data of the test's own.
    /// </summary>
    [Collection("Mapper")]
    public class EInvoiceActionsTests : IDisposable
    {
        readonly string connection;
        /// <summary>
        /// A Guid in the folder name keeps each instance's output apart, so files left by another
        /// run are never read back.
        /// </summary>
        readonly string folder = Path.Combine(Path.GetTempPath(), "gsfe_" + Guid.NewGuid().ToString("N"));

        public EInvoiceActionsTests()
        {
            connection = TestSetup.CreateDatabase("gstest_fe", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
            CurrentSession.DbConnection = connection;
            Directory.CreateDirectory(folder);
        }

        public void Dispose()
        {
            CurrentSession.DbConnection = null;
            TestSetup.DropDatabase(connection);
            Directory.Delete(folder, true);
        }

        void Run(string sql)
        {
            using (var cn = new MySqlConnection(connection))
            {
                cn.Open();
                // MySqlScript splits the text into statements, so a fixture can hold many commands
                // separated by semicolons.
                new MySqlScript(cn, sql).Execute();
            }
        }

        [Fact]
        public void InvoiceXmlForPrivateAndPublicCustomersIsWrittenValidatedAndRecorded()
        {
            Run(File.ReadAllText(TestSetup.RepoFile("tests/GS.Tests/Data/EInvoice.sql")));
            var gsf = new GSFattura { ConnectionString = connection, PathSave = folder };
            // Order 1 is expected to produce the private format and order 2 the public one.
            foreach (var (id, formato) in new[] { (1L, "FPR12"), (2L, "FPA12") })
            {
                var res = gsf.CreaFattura(id);
                // On failure the validation errors become the assertion message.
                Assert.True(res.IsValid, string.Join("; ", res.Errors));
                // Records the written file with state 1, which is the state the pending list
                // checked below is expected to return.
                using (var dal = new DAL(connection)) dal.RegistraCreazioneFileXml(id, gsf.FileName, "File XML creato", 1);
                // File names join the fixture's sender code to the order id padded as shown, so
                // order 1 gives a name ending in "_00001.xml".
                Assert.Equal("IT01234567897_0000" + id + ".xml", gsf.FileName);
                string xml = File.ReadAllText(gsf.FullPathName);
                Assert.Contains("<FormatoTrasmissione>" + formato + "</FormatoTrasmissione>", xml);
                Assert.Contains("<Denominazione>Rossi Forniture Srl</Denominazione>", xml);
            }
            using (var dal = new DAL(connection))
                Assert.Equal(new[] { 1L, 2L }, dal.GetFattureDaInviare().Select(f => f.IdFattura));
        }

        [Fact]
        public void SendingStatesMoveInvoicesBetweenThePendingAndPartnerLists()
        {
            // Bare orders are enough, because the sending records use only their ids.
            Run("INSERT INTO Ordine (idOrdine, tipologia, IdValuta) VALUES (1, 1, 1), (2, 1, 1), (3, 1, 1);");
            using (var dal = new DAL(connection))
            {
                foreach (long id in new[] { 1L, 2L, 3L }) dal.RegistraCreazioneFileXml(id, "IT1_0000" + id + ".xml", "File XML creato", 1);
                // Order 1 moves to state 2. Order 2 moves to state 3 with an external id and a
                // booked file name. Order 3 stays in state 1 with an error text.
                dal.UpdateFileXmlInviato(1, "Inviata PEC", 2, "", "");
                dal.UpdateFileXmlInviato(2, "Inviata Partner", 3, Guid.Empty.ToString(), "B1");
                dal.UpdateFileXmlInviato(3, "smtp non raggiungibile", 1, "", "");
                // Only rows still in state 1 are pending, and only the state 3 row awaits a
                // partner check, carrying back the booked name and the external id it was given.
                Assert.Equal(new[] { 3L }, dal.GetFattureDaInviare().Select(f => f.IdFattura));
                var partner = Assert.Single(dal.GetFatturePartnerDaControllare());
                Assert.Equal((2L, "B1", Guid.Empty.ToString()), (partner.IdFattura, partner.BookedFileName, partner.ExternaID));
                // Moving it to state 4 takes it off the partner list.
                dal.UpdatePartnerStatus(2, "Consegnata", 4);
                Assert.Empty(dal.GetFatturePartnerDaControllare());
            }
        }

        [Fact]
        public void ActionsDueAreTodaysOrOlderOpenOnesOfTheTypeAndTheListFilters()
        {
            // Six actions are inserted. Four are of type 2: due yesterday, due at the last minute
            // of today, due tomorrow, and one already done. One is of type 3 and one of type 1,
            // both due now. Actions 1 and 5 belong to the inserted customer.
            Run("INSERT INTO Cliente (idCliente, tipologia, ragioneSociale, attivo) VALUES (1, 2, 'Bianchi Spa', 1);" +
                "INSERT INTO Dat_Azioni (IdAzione, NomeAzione, IdTipoAzione, TestoAzione, OggettoAzione, DataAzione, DataIns, IdCliente, Email, DataEvasione) VALUES " +
                "(1, 'Ieri', 2, 't', 'Offerta', NOW() - INTERVAL 1 DAY, NOW(), 1, 'a@b.it', NULL)," +
                "(2, 'Oggi tardi', 2, 't', 'Ordine', CURRENT_DATE + INTERVAL 1439 MINUTE, NOW(), NULL, 'a@b.it', NULL)," +
                "(3, 'Domani', 2, 't', 'x', NOW() + INTERVAL 1 DAY, NOW(), NULL, 'a@b.it', NULL)," +
                "(4, 'Fatta', 2, 't', 'x', NOW(), NOW(), NULL, 'a@b.it', NOW())," +
                "(5, 'Sms', 3, 't', 'x', NOW(), NOW(), 1, NULL, NULL), (6, 'Chiamare', 1, 't', NULL, NOW(), NOW(), NULL, NULL, NULL);");
            using (var repo = new RepoAzioni())
            {
                // Due actions of a type are the open ones dated up to the end of today. The one at
                // the last minute of today counts although it lies later than now, while
                // tomorrow's action and the done one do not.
                Assert.Equal(new[] { 1, 2 }, repo.getAzioniOdierneDaEseguire(2).Select(a => a.IdAzione));
                repo.PresaInCarico(1);
                // Recording an error after taking the action in charge clears the in-charge time
                // and leaves the action open, so it stays due. validaInvio closes action 2 and
                // removes it from the due list.
                repo.RegistraErroreAzioni(1, "smtp non configurato");
                repo.validaInvio(2, "OK");
                var errata = repo.getAzione(1);
                Assert.Equal(("smtp non configurato", null, null), (errata.DesEsitoAzione, errata.DataPreCarico, errata.DataEvasione));
                Assert.Equal(new[] { 1 }, repo.getAzioniOdierneDaEseguire(2).Select(a => a.IdAzione));

                // The arguments are page, page size, sort column, search text, date range, state
                // and action type. State 0 gives the open actions, here 1, 3, 5 and 6, with the
                // total count carried on the first row.
                var aperte = repo.ListaAzioniPaging(1, 10, "o.IdAzione", "", null, null, 0, null);
                Assert.Equal(new[] { 1, 3, 5, 6 }, aperte.Select(a => a.IdAzione));
                Assert.Equal(4, aperte[0].TotalHits);
                Assert.Equal(("Bianchi Spa", "Cliente", "Email"), (aperte[0].Destinatario, aperte[0].TipoDestinatario, aperte[0].DesTipoAzione));
                // State 1 gives the closed actions. With state 2 the search text keeps the actions
                // of the matching customer, and adding today's range and type 3 leaves action 5.
                Assert.Equal(new[] { 2, 4 }, repo.ListaAzioniPaging(1, 10, "o.IdAzione", "", null, null, 1, null).Select(a => a.IdAzione));
                Assert.Equal(new[] { 1, 5 }, repo.ListaAzioniPaging(1, 10, "o.IdAzione", "bianchi", null, null, 2, null).Select(a => a.IdAzione));
                Assert.Equal(new[] { 5 }, repo.ListaAzioniPaging(1, 10, "o.IdAzione", "", DateTime.Today, DateTime.Today, 2, 3).Select(a => a.IdAzione));
                // Page 2 of size 2 over the four open actions returns the last two.
                Assert.Equal(new[] { 5, 6 }, repo.ListaAzioniPaging(2, 2, "o.IdAzione", "", null, null, 0, null).Select(a => a.IdAzione));
                // Benvenuto's call: today's open reminders, all of them.
                Assert.Equal(new[] { 6 }, repo.ListaAzioniPaging(0, 0, "o.dataAzione", "", DateTime.Now, DateTime.Now, 0, 1).Select(a => a.IdAzione));
            }
        }
    }
}
