/*
 * Runs Erp.AutoOpen with good and bad credentials, then checks the initialized flag, the Saldo
 * result, the active year and whether the config file remains.
 */
using System.IO;
using GalroTia;
using Funcoes = GalroTia.Eticadata;
using Xunit;

namespace Tests
{
    public class StartUpTests
    {
        [Fact]
        public void AutoOpenSignsInFromTheTempFileAndDeletesIt()
        {
            Assert.Empty(Erp.AutoOpen());

            Assert.True(Funcoes.myIsInitialized);
            // A successful start deletes the config file.
            Assert.False(File.Exists(Erp.ConfigFile));
            Assert.Equal(40, Funcoes.Saldo("62", 1, 3, 0, "2024"));
            Assert.Equal("2024", MyRibbon.myEtiApp.ActiveExercicio.Codigo);
        }

        [Fact]
        public void AutoOpenShowsTheErrorAndLeavesTheFunctionsNeutral()
        {
            // Each bad value yields exactly one message box and leaves the functions returning 0.
            Assert.Equal(new[] { "Não existe um utilizador com sessão iniciada no ERP." }, Erp.AutoOpen(password: "errada"));
            Assert.False(Funcoes.myIsInitialized);
            Assert.Equal(0, Funcoes.Saldo("62", 1, 3, 0, "2024"));

            Assert.Equal(new[] { "Empresa 'E9' não existe." }, Erp.AutoOpen(empresa: "E9"));
            Assert.Equal(new[] { "Exercício '1999' não existe." }, Erp.AutoOpen(exercicio: "1999"));
            Assert.False(Funcoes.myIsInitialized);
            // After the failed starts, the config file is left in place.
            Assert.True(File.Exists(Erp.ConfigFile));
        }
    }
}
