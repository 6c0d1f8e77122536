/*
 * Product manager built on BaseManager that adds a paged product list. The list comes from the
 * stored procedure Sel_ListaProdottiPaging and is returned as a DataSet. It follows the same
 * pattern as the order list, with a search type but no date or selection filters.
 */
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using JalleNor.Prodotti;
using ServiceManager;
using System;
using System.Data;
using MySql.Data.MySqlClient;

namespace GSBLL.Prodotti
{
    public class BLLProdotti : BaseManager<DTOProdotto, Prodotto, SrvProdotti>
    {
        public DataSet getLista(DTOListaProdottiFiltri filtri)
        {
            DataSet res = new DataSet();
             
            MySqlDataAdapter da = new MySqlDataAdapter("Sel_ListaProdottiPaging"
                                                    , CurrentSession.DbConnection);
            da.SelectCommand.CommandType = CommandType.StoredProcedure;
            da.SelectCommand.Parameters.AddWithValue("@intPage", filtri.NPagina);
            da.SelectCommand.Parameters.AddWithValue("@intPageSize", filtri.SizePagina);
            // "|" becomes a space, so "Nome|asc" is sent as "Nome asc". A null OrderBY throws.
            da.SelectCommand.Parameters.AddWithValue("@OrderBY", filtri.OrderBY.Replace("|", " "));
            da.SelectCommand.Parameters.AddWithValue("@CercaPer", filtri.CercaPer);
            da.SelectCommand.Parameters.AddWithValue("@CercaTipo", filtri.CercaTipo);
            da.SelectCommand.Parameters.AddWithValue("@CercaValore", filtri.CercaValore);

            // Fill opens and closes the shared connection if it is closed.
            da.Fill(res);
            return res;
        }
    }
}
