/*
 * Maps the program's entity classes onto existing tables for Entity Framework 6 through a single
 * DbContext. Each context instance is built on whatever CurrentSession.DbConnection holds when it
 * is constructed, and its DbSet properties are the entry points for queries and inserts.
 * OnModelCreating runs when EF first builds the model for this context type. It turns off database
 * initialization, marks string columns as non-Unicode or fixed-length, sets decimal precision and
 * scale, and wires the relationships EF cannot pair by convention. The database is never created
 * or migrated from this model, so every setting here has to match the schema already in place.
 */
namespace GestionaleSempliceDataModels
{
    using System.Data.Entity;
    using System.ComponentModel.DataAnnotations.Schema;
    using System.Data.Entity.ModelConfiguration.Conventions;
    using GestionaleSempliceDataModels.DBCoreUtenti;
    
    /// <summary>
    /// One context tracks the entities it loads or adds, and SaveChanges writes them all in one
    /// call. EF builds the model from this class once per context type and caches it, so the
    /// configuration below is not rebuilt for each new instance.
    /// </summary>
    public class GSDataModel : DbContext
    {
        /// <summary>
        /// The connection is read from CurrentSession at the moment of construction. It must
        /// therefore be set before the first context is created, and a context keeps the value it
        /// received even if the session later changes it.
        /// </summary>
        public GSDataModel()
            : base(CurrentSession.DbConnection)
        {
        }
    
        /// <summary>
        /// Each set exposes one entity type for LINQ queries, Add and Remove. Pending changes reach
        /// the database only when SaveChanges is called on the same instance. The properties are
        /// virtual, so a derived context can override them.
        /// </summary>
        public virtual DbSet<AllegatoCliente> AllegatoCliente { get; set; }
        public virtual DbSet<AllegatoProdotto> AllegatoProdotto { get; set; }
        public virtual DbSet<Ass_DDT_Fatture> Ass_DDT_Fatture { get; set; }
        public virtual DbSet<Ass_ProdottoProdotti> Ass_ProdottoProdotti { get; set; }
        public virtual DbSet<Bas_AccountEmail> Bas_AccountEmail { get; set; }
        public virtual DbSet<Bas_AspettoBeni> Bas_AspettoBeni { get; set; }
        public virtual DbSet<Bas_CausaliTrasporto> Bas_CausaliTrasporto { get; set; }
        public virtual DbSet<Bas_ContoSpese> Bas_ContoSpese { get; set; }
        public virtual DbSet<Bas_GruppiFatturazione> Bas_GruppiFatturazione { get; set; }
        public virtual DbSet<Bas_GruppiFatturazioneProdotti> Bas_GruppiFatturazioneProdotti { get; set; }
        public virtual DbSet<Bas_IncaricatoTrasporto> Bas_IncaricatoTrasporto { get; set; }
        public virtual DbSet<Bas_LayoutStampa> Bas_LayoutStampa { get; set; }
        public virtual DbSet<Bas_Listini> Bas_Listini { get; set; }
        public virtual DbSet<Bas_Nazioni> Bas_Nazioni { get; set; }
        public virtual DbSet<Bas_NumerazioneDocumenti> Bas_NumerazioneDocumenti { get; set; }
        public virtual DbSet<Bas_PartizioneLiquidazioneIVA> Bas_PartizioneLiquidazioneIVA { get; set; }
        public virtual DbSet<Bas_PortoTrasporto> Bas_PortoTrasporto { get; set; }
        public virtual DbSet<Bas_Regimi> Bas_Regimi { get; set; }
        public virtual DbSet<Bas_Ritenute> Bas_Ritenute { get; set; }
        public virtual DbSet<Bas_SottoTipoFattura> Bas_SottoTipoFattura { get; set; }
        public virtual DbSet<Bas_Spese> Bas_Spese { get; set; }
        public virtual DbSet<Bas_StatoOrdine> Bas_StatoOrdine { get; set; }
        public virtual DbSet<Bas_TipoAzioni> Bas_TipoAzioni { get; set; }
        public virtual DbSet<Bas_TipoDDT> Bas_TipoDDT { get; set; }
        public virtual DbSet<Bas_TipologiaDocumento> Bas_TipologiaDocumento { get; set; }
        public virtual DbSet<Bas_TipologiaProdotti> Bas_TipologiaProdotti { get; set; }
        public virtual DbSet<Bas_Valute> Bas_Valute { get; set; }
        public virtual DbSet<Categoria> Categoria { get; set; }
        public virtual DbSet<Cliente> Cliente { get; set; }
        public virtual DbSet<Comune> Comune { get; set; }
        public virtual DbSet<Dat_AllegatiAzione> Dat_AllegatiAzione { get; set; }
        public virtual DbSet<Dat_Azioni> Dat_Azioni { get; set; }
        public virtual DbSet<Dat_LayoutStampa> Dat_LayoutStampa { get; set; }
        public virtual DbSet<Dat_LiquidazioneIVA> Dat_LiquidazioneIVA { get; set; }
        public virtual DbSet<Dat_ProdottiImpegnati> Dat_ProdottiImpegnati { get; set; }
        public virtual DbSet<FatturaAcquisto> FatturaAcquisto { get; set; }
        public virtual DbSet<Fornitore> Fornitore { get; set; }
        public virtual DbSet<Impostazioni> Impostazioni { get; set; }
        public virtual DbSet<IndirizzoCliente> IndirizzoCliente { get; set; }
        public virtual DbSet<IndirizzoFornitore> IndirizzoFornitore { get; set; }
        public virtual DbSet<Iva> Iva { get; set; }
        public virtual DbSet<Listino> Listino { get; set; }
        public virtual DbSet<Misura> Misura { get; set; }
        public virtual DbSet<MovimentoMagazzino> MovimentoMagazzino { get; set; }
        public virtual DbSet<Ordine> Ordine { get; set; }
        public virtual DbSet<Pagamento> Pagamento { get; set; }
        public virtual DbSet<Prodotto> Prodotto { get; set; }
        public virtual DbSet<ProdottoFatturaAcquisto> ProdottoFatturaAcquisto { get; set; }
        public virtual DbSet<ProdottoListino> ProdottoListino { get; set; }
        public virtual DbSet<ProdottoOrdine> ProdottoOrdine { get; set; }
        public virtual DbSet<Produttore> Produttore { get; set; }
        public virtual DbSet<Provincia> Provincia { get; set; }
        public virtual DbSet<Regione> Regione { get; set; }
        public virtual DbSet<Sys_SettingsTipoligie> Sys_SettingsTipoligie { get; set; }
        public virtual DbSet<Sys_TipologieGestite> Sys_TipologieGestite { get; set; }
        public virtual DbSet<TipoMovimento> TipoMovimento { get; set; }
        public virtual DbSet<TipoPagamento> TipoPagamento { get; set; }
        public virtual DbSet<Vettore> Vettore { get; set; }
        public virtual DbSet<project> project { get; set; }
    
        /// <summary>
        /// Configures the model with the fluent API, whose settings take precedence over data
        /// annotations on the entity classes. Because the model is cached per context type, edits
        /// here take effect only in a freshly started application.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            // A null initializer stops EF from creating, dropping or checking the database for
            // this context, so a schema that differs from this model is not reported here.
            Database.SetInitializer<GSDataModel>(null);

            // Tables are named as their classes, not in EF's English plural.
            modelBuilder.Conventions.Remove<PluralizingTableNameConvention>();
    
            // IsUnicode(false) maps the property to a non-Unicode column (varchar on SQL Server),
            // and EF then sends varchar parameters when it filters on it. The flag has to agree
            // with the real column because nothing validates it. Each property needs its own call,
            // which is why the same pattern repeats below.
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.DesAccount)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Server)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Email)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Utente)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Pwd)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Oggetto)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_AccountEmail>()
                .Property(e => e.Testo)
                .IsUnicode(false);
    
            // An email account can be referenced by many actions through IdAccountEmail. The link
            // is optional, so the key is nullable and an action may have no account. When an
            // account is deleted, EF sets IdAccountEmail to null on the actions it is tracking
            // rather than deleting them.
            modelBuilder.Entity<Bas_AccountEmail>()
                .HasMany(e => e.Dat_Azioni)
                .WithOptional(e => e.Bas_AccountEmail)
                .HasForeignKey(e => e.IdAccountEmail);
    
            // The description columns of the lookup tables that follow are stored as non-Unicode
            // text in the same way.
            modelBuilder.Entity<Bas_AspettoBeni>()
                .Property(e => e.DesAspBeni)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_CausaliTrasporto>()
                .Property(e => e.DesCauTras)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_ContoSpese>()
                .Property(e => e.DesContoSpese)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_GruppiFatturazione>()
                .Property(e => e.DesGruppoFat)
                .IsUnicode(false);
    
            // HasPrecision(p, s) maps a decimal to decimal(p, s): p digits in total, s of them
            // after the point. At (10, 2), qta reaches 99,999,999.99. At (12, 4), prezzo keeps
            // four decimals, for example 12345678.1234.
            modelBuilder.Entity<Bas_GruppiFatturazioneProdotti>()
                .Property(e => e.qta)
                .HasPrecision(10, 2);
    
            modelBuilder.Entity<Bas_GruppiFatturazioneProdotti>()
                .Property(e => e.prezzo)
                .HasPrecision(12, 4);
    
            // A (4, 2) column leaves two integer digits, so a rate tops out at 99.99: 22.00 fits
            // but 100.00 does not. Discounts use (5, 2), which reaches 999.99 and can hold 100.00.
            modelBuilder.Entity<Bas_GruppiFatturazioneProdotti>()
                .Property(e => e.iva)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<Bas_GruppiFatturazioneProdotti>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Bas_IncaricatoTrasporto>()
                .Property(e => e.DesIncTras)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_LayoutStampa>()
                .Property(e => e.Nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_LayoutStampa>()
                .Property(e => e.Note)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Listini>()
                .Property(e => e.DesListino)
                .IsUnicode(false);
    
            // Same (5, 2) shape as the discount columns.
            modelBuilder.Entity<Bas_Listini>()
                .Property(e => e.Percentuale)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Bas_Nazioni>()
                .Property(e => e.DesNazione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_NumerazioneDocumenti>()
                .Property(e => e.NameNumDoc)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_PartizioneLiquidazioneIVA>()
                .Property(e => e.DesPartLiqIva)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_PartizioneLiquidazioneIVA>()
                .Property(e => e.IniPeriodo)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_PartizioneLiquidazioneIVA>()
                .Property(e => e.FinePeriodo)
                .IsUnicode(false);
    
            // Each settlement row requires its partition. EF cascades required links by
            // convention, and this call turns that off. Deleting a partition therefore does not
            // make EF delete its rows, and the outcome depends on the database's own foreign-key
            // rules.
            modelBuilder.Entity<Bas_PartizioneLiquidazioneIVA>()
                .HasMany(e => e.Dat_LiquidazioneIVA)
                .WithRequired(e => e.Bas_PartizioneLiquidazioneIVA)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Bas_PortoTrasporto>()
                .Property(e => e.DesPorto)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Regimi>()
                .Property(e => e.EtichettaRegime)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Regimi>()
                .Property(e => e.TestoStampa)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Ritenute>()
                .Property(e => e.Tasso)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<Bas_Ritenute>()
                .Property(e => e.Descrizione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_SottoTipoFattura>()
                .Property(e => e.DesSTFattura)
                .IsUnicode(false);
    
            // Linking a layout to a sub-type through IdTipoFattura is optional. The link to
            // Bas_TipologiaDocumento further down is required, so every layout has a document type
            // and may also have a sub-type.
            modelBuilder.Entity<Bas_SottoTipoFattura>()
                .HasMany(e => e.Bas_LayoutStampa)
                .WithOptional(e => e.Bas_SottoTipoFattura)
                .HasForeignKey(e => e.IdTipoFattura);
    
            modelBuilder.Entity<Bas_Spese>()
                .Property(e => e.DesSpese)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Spese>()
                .Property(e => e.Importo)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Bas_StatoOrdine>()
                .Property(e => e.DesStatoOrdine)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_TipoAzioni>()
                .Property(e => e.DesTipoAzione)
                .IsUnicode(false);
    
            // Every action requires an action type, and deleting a type does not cascade to its
            // actions on EF's side.
            modelBuilder.Entity<Bas_TipoAzioni>()
                .HasMany(e => e.Dat_Azioni)
                .WithRequired(e => e.Bas_TipoAzioni)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Bas_TipoDDT>()
                .Property(e => e.DesTipoDdt)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_TipologiaDocumento>()
                .Property(e => e.DesTipoDoc)
                .IsUnicode(false);
    
            // A document type is required by both layouts and numbering rows, and neither
            // collection cascades. Removing a type still in use is left to the database
            // constraints.
            modelBuilder.Entity<Bas_TipologiaDocumento>()
                .HasMany(e => e.Bas_LayoutStampa)
                .WithRequired(e => e.Bas_TipologiaDocumento)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Bas_TipologiaDocumento>()
                .HasMany(e => e.Bas_NumerazioneDocumenti)
                .WithRequired(e => e.Bas_TipologiaDocumento)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Bas_TipologiaProdotti>()
                .Property(e => e.DesTipoProd)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Valute>()
                .Property(e => e.Descrizione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Valute>()
                .Property(e => e.Simbolo)
                .IsUnicode(false);
    
            modelBuilder.Entity<Bas_Valute>()
                .Property(e => e.Tasso)
                .HasPrecision(4, 2);
    
            // Each Ordine requires a currency, and deleting a currency does not cascade to the
            // documents that use it. Tasso above is limited to 99.99 by its (4, 2) shape.
            modelBuilder.Entity<Bas_Valute>()
                .HasMany(e => e.Ordine)
                .WithRequired(e => e.Bas_Valute)
                .WillCascadeOnDelete(false);
    
            // Categories form a tree. genitore holds the parent key, Categoria2 is the parent and
            // Categoria1 lists the children, and a null genitore marks a root. When a parent is
            // deleted, EF sets genitore to null on the children it is tracking, which makes them
            // roots rather than deleting them.
            modelBuilder.Entity<Categoria>()
                .HasMany(e => e.Categoria1)
                .WithOptional(e => e.Categoria2)
                .HasForeignKey(e => e.genitore);
    
            modelBuilder.Entity<Cliente>()
                .Property(e => e.nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Cliente>()
                .Property(e => e.cognome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Cliente>()
                .Property(e => e.ragioneSociale)
                .IsUnicode(false);
    
            modelBuilder.Entity<Cliente>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Comune>()
                .Property(e => e.Nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Comune>()
                .Property(e => e.CAP)
                .IsUnicode(false);
    
            modelBuilder.Entity<Comune>()
                .Property(e => e.CodCatastale)
                .IsUnicode(false);
    
            // The link runs through IdComuneNasc, a key name EF would not match by convention, so
            // it is declared here. A customer whose IdComuneNasc is null has no linked Comune.
            modelBuilder.Entity<Comune>()
                .HasMany(e => e.Cliente)
                .WithOptional(e => e.Comune)
                .HasForeignKey(e => e.IdComuneNasc);
    
            modelBuilder.Entity<Dat_AllegatiAzione>()
                .Property(e => e.Percorso)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.NomeAzione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.TestoAzione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.OggettoAzione)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.Cellulare)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.Email)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_Azioni>()
                .Property(e => e.DesEsitoAzione)
                .IsUnicode(false);
    
            // IsUnicode exists only for string properties, so PosX, PosY, Width, Height and the
            // font sizes are strings in this entity. Code that needs them as numbers has to
            // convert them first.
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.Etichetta)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.PosX)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.PosY)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.Width)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.Height)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.LabelFontName)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.LabelFontSize)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.LabelFontStyle)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.TextAlign)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.ElementFontName)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.ElementFontSize)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.ElementFontStyle)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.ElementTextAlign)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.Borders)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.ColonnaDBProdotti)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LayoutStampa>()
                .Property(e => e.TipoEtichetta)
                .IsUnicode(false);
    
            // At (12, 2), Importo reaches 9,999,999,999.99.
            modelBuilder.Entity<Dat_LiquidazioneIVA>()
                .Property(e => e.CodicePartLiqIva)
                .IsUnicode(false);
    
            modelBuilder.Entity<Dat_LiquidazioneIVA>()
                .Property(e => e.Importo)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Dat_ProdottiImpegnati>()
                .Property(e => e.Qta)
                .HasPrecision(10, 2);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.numero)
                .IsUnicode(false);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.protocollo)
                .IsUnicode(false);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.imponibile)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.imposte)
                .HasPrecision(12, 2);
    
            // totale has two more integer digits than imponibile and imposte. Even both parts at
            // their maximum, 9,999,999,999.99 + 9,999,999,999.99 = 19,999,999,999.98, fit in (14,
            // 2).
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.totale)
                .HasPrecision(14, 2);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.Note)
                .IsUnicode(false);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.ImportoDaSaldare)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<FatturaAcquisto>()
                .Property(e => e.ImportoSaldato)
                .HasPrecision(12, 2);
    
            // Self-reference through IdFattRelativa: FatturaAcquisto2 is the invoice pointed to,
            // and FatturaAcquisto1 lists the invoices that point to this one.
            modelBuilder.Entity<FatturaAcquisto>()
                .HasMany(e => e.FatturaAcquisto1)
                .WithOptional(e => e.FatturaAcquisto2)
                .HasForeignKey(e => e.IdFattRelativa);
    
            // Payments link optionally to a purchase invoice, and unlike most optional links here
            // this one cascades. Deleting an invoice makes EF delete the payments it is tracking.
            modelBuilder.Entity<FatturaAcquisto>()
                .HasMany(e => e.Pagamento)
                .WithOptional(e => e.FatturaAcquisto)
                .WillCascadeOnDelete();
    
            // IsFixedLength maps cf and piva to fixed-width character columns. SQL Server pads
            // shorter values with trailing spaces, so strings read back may carry them. With no
            // IsUnicode(false) call, these stay Unicode under EF's default.
            modelBuilder.Entity<Fornitore>()
                .Property(e => e.cf)
                .IsFixedLength();
    
            modelBuilder.Entity<Fornitore>()
                .Property(e => e.piva)
                .IsFixedLength();
    
            // Ordine references IndirizzoCliente twice: through idIndirizzoFatturazione
            // (IndirizzoCliente and Ordine) and through idIndirizzoSpedizione (IndirizzoCliente1
            // and Ordine1). EF cannot pair navigation properties between the same two types by
            // itself, so each pair is bound to its key here. Swapping a pair would read one
            // address column as the other.
            modelBuilder.Entity<IndirizzoCliente>()
                .HasMany(e => e.Ordine)
                .WithOptional(e => e.IndirizzoCliente)
                .HasForeignKey(e => e.idIndirizzoFatturazione);
    
            modelBuilder.Entity<IndirizzoCliente>()
                .HasMany(e => e.Ordine1)
                .WithOptional(e => e.IndirizzoCliente1)
                .HasForeignKey(e => e.idIndirizzoSpedizione);
    
            modelBuilder.Entity<IndirizzoFornitore>()
                .HasMany(e => e.FatturaAcquisto)
                .WithOptional(e => e.IndirizzoFornitore)
                .HasForeignKey(e => e.IdIndirizzoSpedizione);
    
            modelBuilder.Entity<Iva>()
                .Property(e => e.tasso)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<Iva>()
                .Property(e => e.detraibile)
                .HasPrecision(5, 2);
    
            // Every Bas_Spese row, and every Prodotto below, requires a VAT rate, and neither link
            // cascades. A rate still in use is therefore not removed from its dependents by EF.
            modelBuilder.Entity<Iva>()
                .HasMany(e => e.Bas_Spese)
                .WithRequired(e => e.Iva)
                .WillCascadeOnDelete(false);
    
            // Ordine also references Iva twice: through IdIvaSpese (Iva and Ordine) and
            // IdIvaContributi (Iva1 and Ordine1). Both are optional, so a document can carry
            // neither.
            modelBuilder.Entity<Iva>()
                .HasMany(e => e.Ordine)
                .WithOptional(e => e.Iva)
                .HasForeignKey(e => e.IdIvaSpese);
    
            modelBuilder.Entity<Iva>()
                .HasMany(e => e.Ordine1)
                .WithOptional(e => e.Iva1)
                .HasForeignKey(e => e.IdIvaContributi);
    
            modelBuilder.Entity<Iva>()
                .HasMany(e => e.Prodotto)
                .WithRequired(e => e.Iva)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Listino>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<MovimentoMagazzino>()
                .Property(e => e.qta)
                .HasPrecision(10, 2);
    
            modelBuilder.Entity<MovimentoMagazzino>()
                .Property(e => e.prezzoAcquisto)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<MovimentoMagazzino>()
                .Property(e => e.prezzoVendita)
                .HasPrecision(12, 2);
    
            // imponibile and imposta keep four decimals at (12, 4), while totale and the other
            // amounts keep two. A sum of the parts such as 100.1234 + 22.0271 = 122.1505 has more
            // decimals than totale at (14, 2) can hold.
            modelBuilder.Entity<Ordine>()
                .Property(e => e.imponibile)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.imposta)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.totale)
                .HasPrecision(14, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.scontoprodotti)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.spedizione)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.peso)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.note)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.Protocollo)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ImportoSpese)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ImportoDaSaldare)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ImportoSaldato)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.pesoNetto)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.Annotazioni)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ContributiDes)
                .IsUnicode(false);
    
            // ContributiVal reaches 99.99 at (4, 2). ContributiImporto and ContributiTotale hold
            // amounts at (12, 2).
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ContributiVal)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ContributiImporto)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.EmailCliente)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.Dovuto)
                .HasPrecision(14, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ImponibileRitenuta)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.TotaleRitenuta)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.PrgContratto)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.ContributiTotale)
                .HasPrecision(12, 2);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.OtherFields)
                .IsUnicode(false);
    
            modelBuilder.Entity<Ordine>()
                .Property(e => e.DataExportPCH4)
                .IsUnicode(false);
    
            // Ass_DDT_Fatture pairs one Ordine acting through IdDDT with another acting through
            // IdFattura, and both links are required. The IdDDT link does not cascade, but the
            // IdFattura link keeps EF's convention cascade for required links. In the model,
            // deleting the Ordine on the IdFattura side removes its association rows, while
            // deleting the one on the IdDDT side does not.
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.Ass_DDT_Fatture)
                .WithRequired(e => e.Ordine)
                .HasForeignKey(e => e.IdDDT)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.Ass_DDT_Fatture1)
                .WithRequired(e => e.Ordine1)
                .HasForeignKey(e => e.IdFattura);
    
            // Stock movements may point to a document through idDocumentoVendita. The link is
            // optional and does not cascade, so movements can exist without a document.
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.MovimentoMagazzino)
                .WithOptional(e => e.Ordine)
                .HasForeignKey(e => e.idDocumentoVendita);
    
            // Self-reference through idOrdineRelativo: Ordine2 is the document pointed to, and
            // Ordine1 lists the documents that point here.
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.Ordine1)
                .WithOptional(e => e.Ordine2)
                .HasForeignKey(e => e.idOrdineRelativo);
    
            // Pagamento carries optional links to both Ordine and FatturaAcquisto, and both
            // cascade in the same way.
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.Pagamento)
                .WithOptional(e => e.Ordine)
                .WillCascadeOnDelete();
    
            // ProdottoOrdine refers to Ordine three times. idOrdine (Ordine1 and ProdottoOrdine1)
            // is required and cascades by convention, while IdFatturaDacconto and IdDDT are
            // optional. Deleting a document in EF deletes the tracked rows whose idOrdine points
            // to it. In tracked rows of other documents, it only nulls IdFatturaDacconto or IdDDT.
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.ProdottoOrdine)
                .WithOptional(e => e.Ordine)
                .HasForeignKey(e => e.IdFatturaDacconto);
    
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.ProdottoOrdine1)
                .WithRequired(e => e.Ordine1)
                .HasForeignKey(e => e.idOrdine);
    
            modelBuilder.Entity<Ordine>()
                .HasMany(e => e.ProdottoOrdine2)
                .WithOptional(e => e.Ordine2)
                .HasForeignKey(e => e.IdDDT);
    
            // Payment amounts keep four decimals at (14, 4), up to 9,999,999,999.9999.
            modelBuilder.Entity<Pagamento>()
                .Property(e => e.importo)
                .HasPrecision(14, 4);
    
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.riferimento)
                .IsUnicode(false);
    
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.ean)
                .IsUnicode(false);
    
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.prezzo)
                .HasPrecision(12, 4);
    
            // raee reaches 999,999.99 at (8, 2).
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.raee)
                .HasPrecision(8, 2);
    
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<Prodotto>()
                .Property(e => e.CostoAcquisto)
                .HasPrecision(12, 4);
    
            // Deleting a product deletes the AllegatoProdotto rows EF is tracking for it. The link
            // itself is optional, so an attachment may also exist without a product.
            modelBuilder.Entity<Prodotto>()
                .HasMany(e => e.AllegatoProdotto)
                .WithOptional(e => e.Prodotto)
                .WillCascadeOnDelete();
    
            // Billing-group lines require a product and do not cascade, so deleting a product
            // still used in a group is left to the database constraints.
            modelBuilder.Entity<Prodotto>()
                .HasMany(e => e.Bas_GruppiFatturazioneProdotti)
                .WithRequired(e => e.Prodotto)
                .WillCascadeOnDelete(false);
    
            // Ass_ProdottoProdotti joins two products: Id_ProdottoPadre (Prodotto and
            // Ass_ProdottoProdotti) and Id_Prodotto (Prodotto1 and Ass_ProdottoProdotti1). Both
            // links are required and neither cascades, so deleting either product leaves the
            // association rows to the database.
            modelBuilder.Entity<Prodotto>()
                .HasMany(e => e.Ass_ProdottoProdotti)
                .WithRequired(e => e.Prodotto)
                .HasForeignKey(e => e.Id_ProdottoPadre)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<Prodotto>()
                .HasMany(e => e.Ass_ProdottoProdotti1)
                .WithRequired(e => e.Prodotto1)
                .HasForeignKey(e => e.Id_Prodotto)
                .WillCascadeOnDelete(false);
    
            modelBuilder.Entity<ProdottoFatturaAcquisto>()
                .Property(e => e.qta)
                .HasPrecision(10, 2);
    
            modelBuilder.Entity<ProdottoFatturaAcquisto>()
                .Property(e => e.prezzo)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<ProdottoFatturaAcquisto>()
                .Property(e => e.iva)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<ProdottoFatturaAcquisto>()
                .Property(e => e.nome)
                .IsUnicode(false);
    
            // A stock movement may point to a purchase line and to a sales line, and both optional
            // links cascade. Deleting either line in EF deletes the tracked movements that point
            // to it, while the TipoMovimento link below never cascades.
            modelBuilder.Entity<ProdottoFatturaAcquisto>()
                .HasMany(e => e.MovimentoMagazzino)
                .WithOptional(e => e.ProdottoFatturaAcquisto)
                .WillCascadeOnDelete();
    
            modelBuilder.Entity<ProdottoListino>()
                .Property(e => e.prezzo)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.riferimento)
                .IsUnicode(false);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.ean)
                .IsUnicode(false);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.qta)
                .HasPrecision(10, 2);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.prezzo)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.sconto)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.raee)
                .HasPrecision(8, 2);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.iva)
                .HasPrecision(4, 2);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.detraibile)
                .HasPrecision(5, 2);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.Imponibile)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.Lordo)
                .HasPrecision(12, 4);
    
            modelBuilder.Entity<ProdottoOrdine>()
                .Property(e => e.SiglaMisura)
                .IsUnicode(false);
    
            // One to zero-or-one: a ProdottoOrdine has at most one Dat_ProdottiImpegnati, which
            // cannot exist without it. EF6 maps this shape by making the dependent's primary key
            // also its foreign key, so both rows share the same key value. Deleting the line
            // deletes the tracked dependent.
            modelBuilder.Entity<ProdottoOrdine>()
                .HasOptional(e => e.Dat_ProdottiImpegnati)
                .WithRequired(e => e.ProdottoOrdine)
                .WillCascadeOnDelete();
    
            modelBuilder.Entity<ProdottoOrdine>()
                .HasMany(e => e.MovimentoMagazzino)
                .WithOptional(e => e.ProdottoOrdine)
                .WillCascadeOnDelete();
    
            modelBuilder.Entity<Provincia>()
                .Property(e => e.Nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Provincia>()
                .Property(e => e.Sigla)
                .IsUnicode(false);
    
            // Comune links optionally to Provincia and cascades, so deleting a province in EF also
            // deletes the municipalities it is tracking for it.
            modelBuilder.Entity<Provincia>()
                .HasMany(e => e.Comune)
                .WithOptional(e => e.Provincia)
                .WillCascadeOnDelete();
    
            modelBuilder.Entity<Regione>()
                .Property(e => e.Nome)
                .IsUnicode(false);
    
            modelBuilder.Entity<Sys_SettingsTipoligie>()
                .Property(e => e.Tipologia)
                .IsUnicode(false);
    
            modelBuilder.Entity<Sys_SettingsTipoligie>()
                .Property(e => e.CodSetting)
                .IsUnicode(false);
    
            modelBuilder.Entity<Sys_SettingsTipoligie>()
                .Property(e => e.ValueSetting)
                .IsUnicode(false);
    
            modelBuilder.Entity<Sys_TipologieGestite>()
                .Property(e => e.Tipologia)
                .IsUnicode(false);
    
            modelBuilder.Entity<Sys_TipologieGestite>()
                .Property(e => e.DesTipologia)
                .IsUnicode(false);
    
            // Every stock movement requires a movement type, and deleting a type does not cascade
            // to movements.
            modelBuilder.Entity<TipoMovimento>()
                .HasMany(e => e.MovimentoMagazzino)
                .WithRequired(e => e.TipoMovimento)
                .WillCascadeOnDelete(false);
    
            // Entity types not configured here, such as Misura, Produttore or TipoPagamento, rely
            // on EF conventions alone. Their strings are Unicode, their decimals are decimal(18,
            // 2), and their relationships are inferred from property names.
            modelBuilder.Entity<Vettore>()
                .Property(e => e.nome)
                .IsUnicode(false);
        }
    }
}
