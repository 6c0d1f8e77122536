/*
 * Calls the customer and supplier address lists and the product list the way their C# callers do,
 * over rows each test inserts into a fresh company database. The constructor creates the database,
 * sets the session connection and adds one municipality. Its province is looked up by code among
 * the rows the schema ships, so every address here formats the same town. Dispose resets the
 * static supplier state of RepoFornitori, clears the session and drops the database.
 */
using System;
using System.Data;
using System.Linq;
using GestionaleSempliceDataModels;
using GSBLL.Prodotti;
using JalleNor.Prodotti;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// The address and product list procedures as their C# callers read them, on rows the test inserts.
    /// </summary>
    [Collection("Mapper")]
    public class MasterDataRepoTests : IDisposable
    {
        readonly string connection;

        public MasterDataRepoTests()
        {
            connection = TestSetup.CreateDatabase("gstest_md", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
            CurrentSession.DbConnection = connection;
            Sql("INSERT INTO Comune (IDComune, Nome, CAP, IDProvincia, Attivo, idNazione) VALUES (1, 'Lodi', '26900', (SELECT IDProvincia FROM Provincia WHERE Sigla = 'LO'), 1, 1)");
        }

        public void Dispose()
        {
            CurrentSession.DbConnection = null;
            // ResetFornitori is static, so what it clears outlives any instance. Resetting here
            // and before the supplier test keeps one test's suppliers out of another's.
            RepoFornitori.ResetFornitori();
            TestSetup.DropDatabase(connection);
        }

        void Sql(string sql)
        {
            using (var cn = new MySqlConnection(connection))
            {
                cn.Open();
                // Each statement runs on its own short-lived connection.
                new MySqlCommand(sql, cn).ExecuteNonQuery();
            }
        }

        [Fact]
        public void CustomerAddressesComeByTypeAndById()
        {
            Sql("INSERT INTO Cliente (idCliente, nome, cognome, attivo) VALUES (1, 'Mario', 'Rossi', 1), (2, 'Anna', 'Bianchi', 1)");
            // Customer 1 has a type 1 address, a type 2 address and an inactive type 1 address,
            // and customer 2 has one type 1 address.
            Sql("INSERT INTO IndirizzoCliente (idIndirizzoCliente, idCliente, indirizzo, idComune, IdNazione, IdTipoIndirizzo, Nome, Cognome, PIva, attivo) VALUES " +
                "(1, 1, 'Via Roma 1', 1, 1, 1, 'Mario', 'Rossi', '00743110157', 1), (2, 1, 'Via Po 2', 1, 1, 2, 'Mario', 'Rossi', '', 1), " +
                "(3, 2, 'Via Dante 3', 1, 1, 1, 'Anna', 'Bianchi', '', 1), (4, 1, 'Via Vecchia 4', 1, 1, 1, 'Mario', 'Rossi', '', 0)");
            using (var repo = new RepoClienti())
            {
                // With the flag true, a leading entry with key 0 comes before the addresses. After
                // it comes only the active type 1 address of customer 1, whose text reads "street
                // - CAP town (province)".
                var fatturazione = repo.ListaIndirizziClienti(1, 1, true);
                Assert.Equal(new long[] { 0, 1 }, fatturazione.Select(k => (long)k.Key).ToArray());
                Assert.Equal("Via Roma 1 - 26900 Lodi (LO)", fatturazione[1].Value);
                // With the flag false and type 2, no leading entry comes.
                Assert.Equal(new long[] { 2 }, repo.ListaIndirizziClienti(1, 2, false).Select(k => (long)k.Key).ToArray());

                var indirizzo = repo.getIndirizzo(1);
                // IdParent is the owning customer's id, and a missing address id returns null.
                Assert.Equal(1, indirizzo.IdParent);
                Assert.Equal("Rossi Mariochar(10)Via Roma 1char(10)26900 Lodi (LO)char(10)Italiachar(10)P.Iva 00743110157", indirizzo.IndirizzoFatturazioni);
                Assert.Null(repo.getIndirizzo(99));
            }
        }

        [Fact]
        public void SupplierAddressesAreLoadedOnceForAll()
        {
            Sql("INSERT INTO Fornitore (idFornitore, ragioneSociale, piva, attivo) VALUES (1, 'Ferramenta Srl', '00743110157', 1), (2, 'Legnami Spa', '', 1)");
            Sql("INSERT INTO IndirizzoFornitore (idIndirizzoFornitore, idFornitore, indirizzo, idComune, predefinito, attivo) VALUES " +
                "(1, 1, 'Via Roma 1', 1, 0, 1), (2, 1, 'Via Po 2', 1, 1, 1), (3, 2, 'Via Dante 3', 1, 1, 1), (4, 2, 'Via Chiusa 4', 1, 0, 0)");
            RepoFornitori.ResetFornitori();
            using (var repo = new RepoFornitori())
            {
                // The default address comes first, then the others. Inactive address 4 is left out
                // of the list, and getIndirizzo returns null for it too.
                Assert.Equal(new long[] { 2, 1 }, repo.ListaIndirizziFornitore(1).Select(k => (long)k.Key).ToArray());
                Assert.Equal(new long[] { 3 }, repo.ListaIndirizziFornitore(2).Select(k => (long)k.Key).ToArray());
                var indirizzo = repo.getIndirizzo(2);
                // The supplier's company name heads the billing text where a customer's surname
                // and name would.
                Assert.Equal("Ferramenta Srlchar(10)Via Po 2char(10)26900 Lodi (LO)char(10)P.Iva 00743110157", indirizzo.IndirizzoFatturazioni);
                Assert.Null(repo.getIndirizzo(4));
            }
        }

        [Fact]
        public void ProductListPagesSortsAndSearches()
        {
            Sql("INSERT INTO Produttore (idProduttore, nome) VALUES (1, 'Acme')");
            // Inserts five products, two of them tied to the inserted producer, using the lowest
            // VAT and unit ids among the shipped rows.
            Sql("INSERT INTO Prodotto (nome, riferimento, idProduttore, prezzo, CostoAcquisto, tipologia, idIva, idMisura) SELECT n, r, pr, p, c, 1, (SELECT MIN(idIva) FROM Iva), (SELECT MIN(IdMisura) FROM Misura) FROM (" +
                "SELECT 'Vite' n, 'V1' r, 1 pr, 2 p, 1 c UNION ALL SELECT 'Bullone', 'B1', NULL, 3, 0 UNION ALL SELECT 'Dado', 'D1', 1, 1, 0.5 UNION ALL SELECT 'Chiodo', 'C1', NULL, 1, 1 UNION ALL SELECT 'Rondella', 'R1', NULL, 1, 1) t");
            // Vite gets a movement of 10 with segno 1 and one of 3 with segno 0. The expected
            // stock of 10 - 3 = 7 shows that segno 0 subtracts.
            Sql("INSERT INTO MovimentoMagazzino (idProdotto, idTipoMovimento, data, qta, segno) SELECT idProdotto, 1, NOW(), 10, 1 FROM Prodotto WHERE nome = 'Vite' UNION ALL SELECT idProdotto, 1, NOW(), 3, 0 FROM Prodotto WHERE nome = 'Vite'");
            var bll = new BLLProdotti();
            // Builds the filter DTO from the arguments and returns the first table of the result,
            // with OrderBY given as "column|direction".
            Func<int, int, string, string, string, DataTable> lista = (pagina, righe, ordine, per, valore) =>
                bll.getLista(new DTOListaProdottiFiltri { NPagina = pagina, SizePagina = righe, OrderBY = ordine, CercaPer = per, CercaValore = valore }).Tables[0];

            // Sorted by name the five products are Bullone, Chiodo, Dado, Rondella and Vite, so
            // page 2 of size 2 holds Dado and Rondella. The total hit count of 5 still covers all
            // rows.
            var seconda = lista(2, 2, "Nome|ASC", "", "");
            Assert.Equal(new[] { "Dado", "Rondella" }, seconda.Rows.Cast<DataRow>().Select(r => (string)r["Nome"]).ToArray());
            Assert.Equal(5L, Convert.ToInt64(seconda.Rows[0]["intTotalHits"]));

            // A size of 0 returns every row, and the highest price, 3, puts Bullone first.
            var tutti = lista(1, 0, "prezzo|DESC", "", "");
            Assert.Equal(5, tutti.Rows.Count);
            Assert.Equal("Bullone", tutti.Rows[0]["Nome"]);
            var vite = tutti.Rows.Cast<DataRow>().Single(r => (string)r["Nome"] == "Vite");
            Assert.Equal(7m, Convert.ToDecimal(vite["Quantity"]));
            // The expected 100 matches (2 - 1) / 1 × 100 for a price of 2 and a cost of 1.
            Assert.Equal(100m, Convert.ToDecimal(vite["PercRicarico"]));

            // CercaPer names the column to search, here the producer name, and a partial value
            // matches, leaving the two products of that producer.
            var acme = lista(1, 50, "Nome|ASC", " pr.nome", "acm");
            Assert.Equal(new[] { "Dado", "Vite" }, acme.Rows.Cast<DataRow>().Select(r => (string)r["Nome"]).ToArray());
            Assert.Equal(2L, Convert.ToInt64(acme.Rows[0]["intTotalHits"]));
        }
    }
}
