/*
 * Registers the AutoMapper maps that convert the program's transport objects to and from its
 * persistence entities, with one map for each direction. All maps live in the static Mapper, so
 * Initialize has to run before any Mapper.Map call. Maps into entities check only source members.
 * Maps back to DTOs keep AutoMapper's default check on destination members, so their unmatched DTO
 * fields are set by hand or ignored.
 */
using AutoMapper;
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.DBCoreUtenti;
using JalleNor.Azioni;
using JalleNor.Clienti;
using JalleNor.Ordini;
using JalleNor.Prodotti;

namespace GSBLL
{
    public static class AutoMapperInitialize {
        /// <summary>
        /// Turns a byte flag into text: 0 gives "No", 1 gives "Si", and any other value, such as 2,
        /// gives an empty string.
        /// </summary>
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
            // Every string member mapped under this configuration becomes "" when its source is
            // null, in both directions.
            cfg.CreateMap<string, string>().ConvertUsing(s => s ?? "");

            // Maps into entities check only that every DTO member lands (MemberList.Source): the
            // entities also hold navigations and columns the DTOs do not carry.
            cfg.CreateMap<JalleNor.Ordini.DTOOrdine, GestionaleSempliceDataModels.Ordine>(MemberList.Source);

            // With the default destination check, every DTOOrdine member must find a same-named
            // Ordine member or be configured.
            cfg.CreateMap<GestionaleSempliceDataModels.Ordine, JalleNor.Ordini.DTOOrdine>();


            cfg.CreateMap<JalleNor.Ordini.DTOBasStatoOrdine, GestionaleSempliceDataModels.Bas_StatoOrdine>(MemberList.Source);

            cfg.CreateMap<GestionaleSempliceDataModels.Bas_StatoOrdine, JalleNor.Ordini.DTOBasStatoOrdine>();

            
            // Unlike the other maps into entities, this one keeps the default destination check
            // against Dat_Utenti members.
            cfg.CreateMap<JalleNor.Utenti.DTOUtente, GestionaleSempliceDataModels.DBCoreUtenti.Dat_Utenti>();
            // Attivo is built as text from the byte FlgAttivo, so 1 becomes "Si". IsValid is
            // skipped because ValidateUser sets it and no entity column holds it.
            cfg.CreateMap<Dat_Utenti, JalleNor.Utenti.DTOUtente>()
                .ForMember(src=>src.Attivo,opt => opt.MapFrom(dst=>ByteTOSiNo(dst.FlgAttivo)))
                .ForMember(dst => dst.IsValid, opt => opt.Ignore());


            // Actions map between AzioneSend and Dat_Azioni by matching member names.
            cfg.CreateMap<AzioneSend, Dat_Azioni>(MemberList.Source);

            cfg.CreateMap<Dat_Azioni, AzioneSend>();
           
            // piva, cf, tel and cell of DTOCliente have no Cliente property.
            cfg.CreateMap<DTOCliente, Cliente>(MemberList.Source)
                .ForSourceMember(src => src.piva, opt => opt.DoNotValidate())
                .ForSourceMember(src => src.cf, opt => opt.DoNotValidate())
                .ForSourceMember(src => src.tel, opt => opt.DoNotValidate())
                .ForSourceMember(src => src.cell, opt => opt.DoNotValidate());
            // Going back to the DTO leaves piva, cf, tel and cell at their default values.
            cfg.CreateMap<Cliente, DTOCliente>()
                .ForMember(dst => dst.piva, opt => opt.Ignore())
                .ForMember(dst => dst.cf, opt => opt.Ignore())
                .ForMember(dst => dst.tel, opt => opt.Ignore())
                .ForMember(dst => dst.cell, opt => opt.Ignore());

            // Products and product links map by name in both directions.
            cfg.CreateMap<DTOProdotto, Prodotto>(MemberList.Source);
            cfg.CreateMap<Prodotto, DTOProdotto>();

            cfg.CreateMap<DTOAssProdottoProdotti, Ass_ProdottoProdotti>(MemberList.Source);
            cfg.CreateMap<Ass_ProdottoProdotti, DTOAssProdottoProdotti>();

            // BLLBasTipoPagamento carries payment types in DTOBasStatoOrdine: key and name.
            cfg.CreateMap<DTOBasStatoOrdine, TipoPagamento>(MemberList.Source)
                .ForMember(dst => dst.idTipoPagamento, opt => opt.MapFrom(src => src.IdStatoOrdine))
                .ForMember(dst => dst.nome, opt => opt.MapFrom(src => src.DesStatoOrdine));
            // Renames the fields back, so a payment type with idTipoPagamento 3 and nome "X"
            // becomes a DTOBasStatoOrdine with IdStatoOrdine 3 and DesStatoOrdine "X".
            cfg.CreateMap<TipoPagamento, DTOBasStatoOrdine>()
                .ForMember(dst => dst.IdStatoOrdine, opt => opt.MapFrom(src => src.idTipoPagamento))
                .ForMember(dst => dst.DesStatoOrdine, opt => opt.MapFrom(src => src.nome));
        }
    }
}
