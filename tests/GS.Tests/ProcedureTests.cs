/*
 * Runs each listed stored procedure against a database built fresh from the SQL script and checks
 * that it accepts the parameters of its row and returns result sets with the named columns. The
 * constructor creates the database through TestSetup.CreateDatabase, and Dispose drops it. The
 * single test goes through every row and records each call that throws, each missing result set
 * and each missing column in one list. It asserts on that list only at the end, so one run reports
 * every fault instead of stopping at the first.
 */
using System;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// Each procedure that only 004 calls, called as its caller calls it (the parameters it adds,
    /// in its order) on a fresh company database, returns the result sets and columns the caller
    /// reads. Per row: procedure, parameters "@name=value" ("null" for DBNull), then the columns
    /// of each result set, sets split by '|'.
    /// </summary>
    [Collection("Mapper")]
    public class ProcedureTests : IDisposable
    {
        const string Page = "@intPage=1,@intPageSize=50,@OrderBY=";
        /// <summary>
        /// Each row holds [0] the procedure name, [1] its parameters and [2] its expected columns.
        /// An empty [1] binds no parameters and a null [2] checks only that the call succeeds. An
        /// empty [2] splits into one empty set, so at least one result set must come back with no
        /// columns checked. "|||||" splits into six empty sets and so requires six result sets.
        /// </summary>
        static readonly string[][] Calls =
        {
            new[] { "Sel_ClienteByID", "@IdCliente=1", "tipologia titolo nome cognome ragioneSociale genere nascita fax celRiferimento email pec website idListino idPagamento sconto note idNazione IdComuneNasc" },
            new[] { "Sel_FatturaAcquistoByID", "@idFattura=1", "IdIndirizzoSpedizione IdNumDoc Note Numero Progressivo RifFattura data idFornitore imponibile imposte totale" },
            new[] { "Sel_IndirizziCliente", "@IdCliente=1", "idIndirizzoCliente IdTipoIndirizzo DesTipoIndirizzo Indirizzo Indirizzo2 IdComune NomeComune Cap Sigla IdNazione DesNazione Nome Cognome Company PIva CodFis Tel Cel Note" },
            new[] { "Sel_IndirizziFornitori", "@idFornitore=1", "idIndirizzoFornitore nome Indirizzo IdComune Cap Sigla Note predefinito" },
            new[] { "Sel_MovimentoMagazzinoByID", "@id=1", "idMovimento idProdotto idTipoMovimento causale data qta segno lotto scadenza prezzoAcquisto prezzoVendita idCliente idFornitore idDocumentoVendita idFatturaAcquisto" },
            new[] { "Sel_FatturaByID", "@idOrdine=1", "idCliente IdNumDoc IdRegime IdSpese IdIvaSpese ImportoSpese RifFattura" },
            new[] { "Sel_ListaDocumentiClientePerNuovaFattura", "@idCliente=1,@IdTipoFattura=3,@IdTipoDocumento=1", "Key Value" },
            new[] { "Del_DocumentiAttivi", "@IdOrdine=1,@IdTipoDoc=1,@IdSottoTipoFatt=1", null },
            new[] { "Sel_ProdottoByID", "@idProdotto=1", "tipologia Nome Descrizione Riferimento Ean idCategoria idFornitore idProduttore idmisura SiglaMisura idIva IdIvaAcquisto tasso prezzo costoAcquisto sconto ScortaMinima Giacenza Impegnati FlgMovMagazzino peso h l w raee" },
            new[] { "Sel_DettaglioDocumentoClienteDaInserire", "@idOrdine=1,@idTipoDoc=6", "IdTipologiaRow idOrdine idProdotto nome Riferimento Siglamisura qta prezzo sconto iva IdIva Imponibile Lordo IdProdOrdine FlgMovMagazzino|idVettore idValuta idIndirizzoFatturazione idIndirizzoSpedizione" },
            new[] { "Sel_DettaglioFatture", "@idFattura=1", "IdProdOrdine IdTipologiaRow idProdotto nome riferimento SiglaMisura qta prezzo sconto iva IdIva Imponibile Lordo FlgMovMagazzino FlgRitAcconto IdDDT IdFatturaDacconto IdStatoOrdine ExistsCollegato tipologia" },
            new[] { "Sel_ProdottiFatturaAcquisto", "@idFattura=1", "IdFAProdotto IdProdotto NomeProdotto IdTipologiaRow qta prezzo iva idtipomovimento IdContoSpese DesContoSpese" },
            new[] { "Sel_Dat_AzioneByID", "@idazione=1", "NomeAzione idTipoAzione TestoAzione OggettoAzione DataAzione DataEvasione DesEsitoAzione dataPreCarico idCliente idFornitore Cellulare Email Destinatario" },
            new[] { "Sel_Lista_AllegatiAzione", "@idAzione=1", "IdAllegato idAzione percorso datacaricamento" },
            new[] { "Sel_Azioni_ByPercorsoAllegato", "@idazione=1,@percorso=a.pdf", "" },
            new[] { "Sel_Categorie", "", "idCategoria nome descrizione genitore Categoria" },
            new[] { "Sel_ListaClientiPaging", Page + "Cognome ASC,@CercaPer=Cognome,@CercaValore=,@idTipoAzione=0", "intTotalHits idCliente Cognome Nome RagioneSociale pIva Cf tel email CelRiferimento" },
            new[] { "Sel_ListaFornitoriPaging", Page + ",@CercaPer=Cognome,@CercaValore=,@idTipoAzione=0", "intTotalHits idFornitore Cognome Nome RagioneSociale piva cf tel cell celRiferimento Email" },
            new[] { "Sel_TestoAzioniPaging", Page + ",@DataDal=null,@DataAl=null,@selCLiFor=0", "intTotalHits TestoAzione" },
            new[] { "Sel_ListaDocumentiPassiviPaging", Page + "data DESC,@varchar=,@ChkFattura=1,@ChkReso=1,@ChkNota=1,@Saldato=-1,@DataDal=null,@DataAl=null,@NumDoc=,@IdContoSpese=0",
                    "intTotalHits SommaTotale idFatturaAcquisto Tipologia DesTipoDoc numero protocollo data ragioneSociale piva imponibile imposte totale ImportoDaSaldare" },
            new[] { "Sel_ListaPagamentiPaging", Page + "data DESC,@varchar=,@ChkEntrata=1,@ChkUscita=1,@Saldato=-1,@SelTipoPagamento=,@DataDal=null,@DataAl=null",
                    "intTotalHits SommaEntrate SommaUscite idPagamento idOrdine idFatturaAcquisto tipologia IdSTFattura data NumDoc Documento Destinatario TipoPagamento Entrata Uscita saldato note" },
            new[] { "Sel_ListaIva", "", "idIva nome descrizione Tasso predefinito Natura RiferimentoNormativo" },
            new[] { "Sel_ListaMovimentiPaging", Page + ",@CercaPer=Nome,@CercaTipo=,@CercaValore=", "intTotalHits idMovimento idprodotto Nome segno NumDocumento data qta causale" },
            new[] { "Sel_CheckExistsDocAssociato", "@IdNumDoc=1", "" },
            new[] { "Sel_ListaNumerazioneDocumenti", "", "idnumdoc namenumdoc idTipoDoc DesTipoDoc FlgAttivo" },
            new[] { "Sel_ListaSpese", "", "idspese DesSpese Importo idIva NomeIVA FlgAttivo" },
            new[] { "Sel_Lista_Documenti_LiquidazioneIVA", "@Partizione=1,@Anno=2026,@Segno=,@Importo=0,@Tipologia=1,@datdal=2026-01-01,@datal=2026-01-31",
                    "idOrdine idTipologia idvaluta Tipo data Protocollo Controparte totale Imposta ImpostaTotale|Tipo data Numero Controparte totale Imposta ImpostaTotale" },
            new[] { "Sel_DatExportPCH4", "", "" },
            new[] { "Update_FattureEsportatePCH4", "@gruppo=1,2,@dataprog=0000000001", null },
            new[] { "Sel_ContrattoStampa_byID", "@IdOrdine=1", "|||||" },
            new[] { "Sel_ContrattoAutoSostStampa_byIDAutoOrd", "@IdAutoSost=1,@IdOrdine=1", "|||||" },
            new[] { "Sel_DocumentoStampa_byID", "@IdTipologia=1,@IdOrdine=1", "IdSTFattura" },
            new[] { "Sel_ProdottiPerStampa", "@IdTipologia=1,@IdOrdine=1", "||" },
            new[] { "Sel_SpesePerStampa", "@IdOrdine=1", "" },
            new[] { "Sel_PagamentiPerStampa", "@IdOrdine=1", "" },
            new[] { "Sel_OtherFields", "@IdOrdine=1", "" },
            new[] { "Sel_LayoutStampa", "@idLayout=0,@IdTipologia=1,@idTipoFattura=1",
                    "Etichetta PosX PosY Width Height LabelFontName LabelFontSize LabelFontStyle TextAlign ElementFontName ElementFontSize ElementFontStyle ElementTextAlign Borders GrigliaTabella ColonnaDBProdotti TipoEtichetta" },
            new[] { "joinGiacenze", "@fine=2026-12-31", "nome riferimento giacenza sigla Valore" },
            new[] { "Sel_Lista_Documenti_RegistroIvaAcq", "@Partizione=1,@Anno=2026,@Segno=,@Importo=0",
                    "IdFatturaAcquisto dataf numerof tipof contropartef|IdFatturaAcquisto iva imponibile imposta importo|IdFatturaAcquisto imponibiletot impostatot importotot|nome iva imponibilesub impostasub ImpTot IvaTot" },
            new[] { "Sel_Lista_Documenti_RegistroIvaVendite", "@Partizione=1,@Anno=2026,@Descr=,@Segno=,@Importo=0,@Tipologia=1",
                    "idOrdine dataf numerof tipof contropartef|idOrdine iva imponibile imposta importo|idOrdine imponibiletot impostatot importotot|nome iva imponibilesub impostasub ImpTot IvaTot" },
            new[] { "Sel_Lista_Documenti_RegistroIvaAcq_PerConto", "@dataDal=2026-01-01,@dataAl=2026-12-31",
                    "IdFatturaAcquisto dataf numerof tipof contropartef|IdFatturaAcquisto idContoSpese contospese imponibile|idContoSpese ContoSpese" },
        };

        /// <summary>
        /// Holds the connection string of the database made for this instance; xUnit creates a new
        /// instance for each test, so each test gets its own database.
        /// </summary>
        readonly string connection;

        public ProcedureTests()
        {
            // The script path is resolved from the build output folder, and the prefix gets a
            // random suffix so separate runs do not collide on one server.
            connection = TestSetup.CreateDatabase("gstest_proc", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
        }

        public void Dispose()
        {
            // xUnit calls Dispose after the test whether it passed or failed, so the database is
            // dropped in both cases.
            TestSetup.DropDatabase(connection);
        }

        [Fact]
        public void EachProcedureTakesItsCallersParametersAndReturnsWhatItReads()
        {
            // Faults are collected here instead of asserted inside the loop, so a failing
            // procedure does not hide the results of the rows after it.
            var faults = new System.Collections.Generic.List<string>();
            foreach (string[] call in Calls)
            {
                var ds = new DataSet();
                try
                {
                    // The procedure name serves as the command text and is run as a stored
                    // procedure once the next line sets the command type.
                    var da = new MySqlDataAdapter(call[0], connection);
                    da.SelectCommand.CommandType = CommandType.StoredProcedure;
                    // Values hold no ',' except the last one of a row (the id list of the PCH4 export).
                    foreach (string p in call[1].Split(new[] { ",@" }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        // Only the first piece still starts with '@' after the split on ",@", and
                        // TrimStart makes all pieces alike. Splitting on at most one '=' keeps the
                        // rest in the value: "@gruppo=1,2" gives name gruppo and value "1,2", and
                        // "@CercaValore=" gives an empty string.
                        string[] nv = p.TrimStart('@').Split(new[] { '=' }, 2);
                        // The literal text "null" becomes DBNull. Every other value is bound as a
                        // string, whatever type the procedure declares for that parameter.
                        da.SelectCommand.Parameters.AddWithValue("@" + nv[0], nv[1] == "null" ? (object)DBNull.Value : nv[1]);
                    }
                    // Fill adds one DataTable to ds for each result set the procedure returns. A
                    // procedure that returns no set leaves ds with no tables.
                    da.Fill(ds);
                }
                catch (Exception ex)
                {
                    // The provider's message records the failure, and the column checks are
                    // skipped because ds may be empty or only partly filled.
                    faults.Add(call[0] + ": " + ex.Message);
                    continue;
                }
                // A null expectation means only that the call runs, as for the rows that delete or
                // update.
                if (call[2] == null) continue;
                string[] sets = call[2].Split('|');
                // Fewer result sets than expected is a fault, but extra sets are accepted. For
                // example, two tables against "||" is reported as 2 result sets, 3 read.
                if (ds.Tables.Count < sets.Length) faults.Add(call[0] + ": " + ds.Tables.Count + " result sets, " + sets.Length + " read");
                // Min keeps the loop from indexing tables that were not returned; the lacking
                // count has already been reported above.
                for (int t = 0; t < Math.Min(sets.Length, ds.Tables.Count); t++)
                {
                    // Column names are separated by spaces, and empty entries are dropped, so an
                    // empty set string checks nothing. DataColumnCollection.Contains falls back to
                    // a case-insensitive match, so "idmisura" also finds "IdMisura".
                    var missing = sets[t].Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Where(c => !ds.Tables[t].Columns.Contains(c)).ToList();
                    if (missing.Count > 0) faults.Add(call[0] + " set " + t + " lacks " + string.Join(", ", missing));
                }
            }
            // The failure message lists one fault per line.
            Assert.True(faults.Count == 0, string.Join(Environment.NewLine, faults));
        }
    }
}
