/*
 * Order manager built on BaseManager that adds a paged, filtered order list. The list comes from
 * the stored procedure Sel_ListaOrdiniPaging on the session's shared connection, and the result
 * sets are returned untyped in a DataSet.
 */
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using JalleNor.Ordini;
using ServiceManager;
using System;
using System.Data;
using MySql.Data.MySqlClient;

namespace GSBLL.Ordini
{
    public class BLLOrdini : BaseManager<DTOOrdine, Ordine,SrvOrdini> 
    {
        public DataSet getLista(DTOListaOrdiniFiltri filtri) {
            DataSet res = new DataSet();
            // The adapter runs on CurrentSession.DbConnection. If that connection is closed, Fill
            // opens it and closes it again afterwards.
            MySqlDataAdapter da = new MySqlDataAdapter("Sel_ListaOrdiniPaging"
                                                    ,CurrentSession.DbConnection);
            da.SelectCommand.CommandType = CommandType.StoredProcedure;

            da.SelectCommand.Parameters.AddWithValue("@intPage", filtri.NPagina);
            da.SelectCommand.Parameters.AddWithValue("@intPageSize", filtri.SizePagina);
            // Sort text uses "|" as its separator, so "Data|desc" is sent as "Data desc". OrderBY
            // must not be null, or Replace throws.
            da.SelectCommand.Parameters.AddWithValue("@OrderBY", filtri.OrderBY.Replace("|", " "));
            da.SelectCommand.Parameters.AddWithValue("@CercaPer", filtri.CercaPer);
            da.SelectCommand.Parameters.AddWithValue("@CercaValore", filtri.CercaValore);

            
            // A null date is sent as DBNull.Value so the procedure receives SQL NULL, meaning no
            // bound on that side.
            if (filtri.DataDal == null)
            {
                da.SelectCommand.Parameters.AddWithValue("@DataDal", DBNull.Value);
            }
            else {
                da.SelectCommand.Parameters.AddWithValue("@DataDal", filtri.DataDal);
            }
            if (filtri.DataAl == null)
            {
                da.SelectCommand.Parameters.AddWithValue("@DataAl", DBNull.Value);
            }
            else
            {
                da.SelectCommand.Parameters.AddWithValue("@DataAl", filtri.DataAl);
            }
            da.SelectCommand.Parameters.AddWithValue("@NumDoc", filtri.NumDoc);
            da.SelectCommand.Parameters.AddWithValue("@SelStatoOrdine", filtri.StatoOrdine);
            da.SelectCommand.Parameters.AddWithValue("@SelProdotto", filtri.SelProdotti);
            da.SelectCommand.Parameters.AddWithValue("@SelIdCliente", filtri.SelIdCliente);

            // Fill adds one DataTable for each result set the procedure returns.
            da.Fill(res);
            return res;
        }
    }
}
