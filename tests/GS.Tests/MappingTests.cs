/*
 * Checks the AutoMapper configuration and an order round trip between DTOOrdine and the Ordine
 * entity. The constructor initialises the shared mapper before each test, and the "Mapper"
 * collection keeps the other classes that also do so from running alongside.
 */
using System;
using AutoMapper;
using GestionaleSempliceDataModels;
using GSBLL;
using JalleNor.Ordini;
using Xunit;

namespace GS.Tests
{
    [Collection("Mapper")]
    public class MappingTests
    {
        public MappingTests()
        {
            TestSetup.InitMapper();
        }

        [Fact]
        public void ConfigurationIsValid()
        {
            // Throws if any destination member of the registered maps is left unmapped.
            Mapper.Configuration.AssertConfigurationIsValid();
        }

        [Fact]
        public void OrderMapsToEntityAndBack()
        {
            var dto = new DTOOrdine
            {
                idOrdine = 42, tipologia = 1, dataOrdine = new DateTime(2026, 3, 10), numero = 7,
                imponibile = 100m, imposta = 22m, totale = 122m, idCliente = 5, idIndirizzoSpedizione = 9,
                idListino = 2, IdNumDoc = 3, Protocollo = "7/A", IdSTFattura = 2, IdStatoOrdine = 4,
                IdValuta = 1, FlgRitAcconto = 1, IdRitenuta = 1, note = "consegna", EmailCliente = null
            };

            // Numeric fields narrow to the entity's byte and short types, while
            // idIndirizzoFatturazione and IdRegime stay null on the entity.
            Ordine entity = Mapper.Map<Ordine>(dto);
            Assert.Equal(42, entity.idOrdine);
            Assert.Equal((byte)1, entity.tipologia);
            Assert.Equal(new DateTime(2026, 3, 10), entity.dataOrdine);
            Assert.Equal(7, entity.numero);
            Assert.Equal(122m, entity.totale);
            Assert.Equal(9, entity.idIndirizzoSpedizione);
            Assert.Null(entity.idIndirizzoFatturazione);
            Assert.Equal((short)3, entity.IdNumDoc);
            Assert.Equal("7/A", entity.Protocollo);
            Assert.Equal((byte)1, entity.IdValuta);
            Assert.Equal("consegna", entity.note);
            // string -> string maps null to "".
            Assert.Equal("", entity.EmailCliente);
            Assert.Null(entity.IdRegime);

            entity.IdRegime = 1;
            DTOOrdine back = Mapper.Map<DTOOrdine>(entity);
            // Every DTO property must survive the round trip, with a null string expected back as
            // "" because of the null-to-empty rule shown above.
            foreach (var p in typeof(DTOOrdine).GetProperties())
            {
                object expected = p.GetValue(dto);
                if (p.PropertyType == typeof(string) && expected == null) expected = "";
                Assert.True(Equals(expected, p.GetValue(back)), p.Name);
            }
        }
    }
}
