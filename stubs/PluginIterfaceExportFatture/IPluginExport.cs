// Stand-in for PluginIterfaceExportFatture.IPluginExport, the interface of the plug-in that exports invoices
// for the accountant. Only the interface: the plug-in DLL is loaded at run time and none ships.
using System;
using System.Collections.Generic;
using System.Data;

namespace PluginIterfaceExportFatture
{
    public interface IPluginExport
    {
        /// <summary>Exports the invoices of the period and returns the path of the file written.</summary>
        string Export(string connectionString, List<int> nazioniCE, List<int> nazioniEXC, int mese, int anno,
            DateTime consegnaDal, DateTime consegnaAl, int riesporta, string exportPath, int progressivo,
            ref bool notAllowedSingle, ref bool notAllowed, ref string noList, DataSet datasetResult);
    }
}
