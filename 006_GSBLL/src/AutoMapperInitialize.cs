using AutoMapper;
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.DBCoreUtenti;
using JalleNor.Azioni;
using JalleNor.Clienti;

namespace GSBLL
{
    public static class AutoMapperInitialize {
        private static string ByteTOSiNo(byte value) {
            switch (value) {
                case 0:
                    return "No";
                case 1:
                    return "Si";
                default:
                    return "";
            }
        }
        public static void Initialize() {
            Mapper.Initialize(cfg => {
                BaseConfig(cfg);
            });
        }

        private static void BaseConfig(IMapperConfigurationExpression cfg) {
            cfg.CreateMap<string, string>().ConvertUsing(s => s ?? "");

            cfg.CreateMap<JalleNor.Ordini.DTOOrdine, GestionaleSempliceDataModels.Ordine>();

            cfg.CreateMap<GestionaleSempliceDataModels.Ordine, JalleNor.Ordini.DTOOrdine>();


            cfg.CreateMap<JalleNor.Ordini.DTOBasStatoOrdine, GestionaleSempliceDataModels.Bas_StatoOrdine>();

            cfg.CreateMap<GestionaleSempliceDataModels.Bas_StatoOrdine, JalleNor.Ordini.DTOBasStatoOrdine>();

            
            cfg.CreateMap<JalleNor.Utenti.DTOUtente, GestionaleSempliceDataModels.DBCoreUtenti.Dat_Utenti>();
            cfg.CreateMap<Dat_Utenti, JalleNor.Utenti.DTOUtente>()
                .ForMember(src=>src.Attivo,opt => opt.MapFrom(dst=>ByteTOSiNo(dst.FlgAttivo)));


            cfg.CreateMap<AzioneSend, Dat_Azioni>();

            cfg.CreateMap<Dat_Azioni, AzioneSend>();
           
            cfg.CreateMap<DTOCliente, Cliente>();
            cfg.CreateMap<Cliente, DTOCliente>();
        }
    }
}
