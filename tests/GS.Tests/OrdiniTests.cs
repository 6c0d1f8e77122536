/*
 * Drives the customer order list through BLLOrdini.getLista on four orders the constructor
 * inserts: three of type 7 with states 3, 2 and 3 across two customers, and one of type 1. Lista
 * fills in default ordering and paging, runs the query, and hands back the order ids together with
 * the total hit count. Dispose clears the session and drops the database.
 */
using System;
using System.Data;
using System.Linq;
using GestionaleSempliceDataModels;
using GSBLL.Ordini;
using JalleNor.Ordini;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// The customer orders list (FrmEleOrdini): BLLOrdini.getLista over Sel_ListaOrdiniPaging on
    /// orders the test inserts: pages, total hits and each filter.
    /// </summary>
    [Collection("Mapper")]
    public class OrdiniTests : IDisposable
    {
        readonly string connection;

        public OrdiniTests()
        {
            connection = TestSetup.CreateDatabase("gstest_ord", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
            CurrentSession.DbConnection = connection;
            using (var cn = new MySqlConnection(connection))
            {
                cn.Open();
                // Order lines link order 1 to product 1 and order 3 to product 2, so the product
                // filter has something to match.
                new MySqlCommand(
                    "INSERT INTO Cliente (idCliente, ragioneSociale, attivo) VALUES (1, 'Alfa srl', 1), (2, 'Beta spa', 1);" +
                    "INSERT INTO Prodotto (idProdotto, nome, tipologia, idIva, idMisura, attivo) VALUES (1, 'Vite', 1, 1, 1, 1), (2, 'Dado', 1, 1, 1, 1);" +
                    "INSERT INTO Ordine (idOrdine, tipologia, numero, Protocollo, dataOrdine, idCliente, IdStatoOrdine, IdValuta, totale) VALUES" +
                    " (1, 7, 1, '1', '2026-01-10', 1, 3, 1, 10), (2, 7, 2, '2', '2026-02-10', 1, 2, 1, 20), (3, 7, 3, '3', '2026-03-10', 2, 3, 1, 30)," +
                    " (4, 1, 1, '1', '2026-03-11', 2, NULL, 1, 40);" +
                    "INSERT INTO ProdottoOrdine (idOrdine, idProdotto, nome, qta) VALUES (1, 1, 'Vite', 1), (3, 2, 'Dado', 2);", cn).ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            CurrentSession.DbConnection = null;
            TestSetup.DropDatabase(connection);
        }

        /// <summary>
        /// Ordering defaults to id ascending, and an NPagina of 0 is replaced by page 1 of 10 rows,
        /// so filter tests see every match.
        /// </summary>
        static long[] Lista(DTOListaOrdiniFiltri f, out int totale)
        {
            f.OrderBY = f.OrderBY ?? "o.idOrdine|ASC";
            if (f.NPagina == 0) { f.NPagina = 1; f.SizePagina = 10; }
            var t = new BLLOrdini().getLista(f).Tables[0];
            // The total is read from the first row, and it is 0 when no row comes back.
            totale = t.Rows.Count == 0 ? 0 : Convert.ToInt32(t.Rows[0]["intTotalHits"]);
            return t.Rows.Cast<DataRow>().Select(r => Convert.ToInt64(r["idOrdine"])).ToArray();
        }

        [Fact]
        public void PagesCountOnlyOrdersAndTellTheTotal()
        {
            int totale;
            // Type 1 order 4 is left out, so the three orders sorted by id descending fill page 1
            // with 3 and 2 and page 2 with 1, and the total is 3, not 4.
            Assert.Equal(new long[] { 3, 2 }, Lista(new DTOListaOrdiniFiltri { NPagina = 1, SizePagina = 2, OrderBY = "o.idOrdine|DESC" }, out totale));
            Assert.Equal(3, totale);
            Assert.Equal(new long[] { 1 }, Lista(new DTOListaOrdiniFiltri { NPagina = 2, SizePagina = 2, OrderBY = "o.idOrdine|DESC" }, out totale));
        }

        [Fact]
        public void FiltersNarrowTheList()
        {
            int totale;
            // StatoOrdine takes a comma-separated list, and state 5 matches nothing, so only the
            // state 3 orders come back. Customer 1 gives orders 1 and 2, product 2 gives only
            // order 3, and the date range keeps the one order dated inside it.
            Assert.Equal(new long[] { 1, 3 }, Lista(new DTOListaOrdiniFiltri { StatoOrdine = "3,5" }, out totale));
            Assert.Equal(new long[] { 1, 2 }, Lista(new DTOListaOrdiniFiltri { SelIdCliente = 1 }, out totale));
            Assert.Equal(new long[] { 3 }, Lista(new DTOListaOrdiniFiltri { SelProdotti = "2" }, out totale));
            Assert.Equal(new long[] { 2 }, Lista(new DTOListaOrdiniFiltri { DataDal = new DateTime(2026, 2, 1), DataAl = new DateTime(2026, 2, 28) }, out totale));
            Assert.Equal(new long[] { 2 }, Lista(new DTOListaOrdiniFiltri { NumDoc = "2" }, out totale));
            // Searching the customer name column by part of the name keeps customer 2's only order
            // of type 7, with a total of 1.
            Assert.Equal(new long[] { 3 }, Lista(new DTOListaOrdiniFiltri { CercaPer = "cl.ragioneSociale", CercaValore = "Beta" }, out totale));
            Assert.Equal(1, totale);
        }
    }
}
