/*
 * Tests of the CPU and wireless catalogues. A family matches a whole processor name, while a model
 * matches only its bare model code. Second-generation Core i7 models expose turbo and generation
 * data through shared interfaces. Wireless models match full adapter descriptions.
 */
using Infrastructure.Cpus;
using Infrastructure.Cpus.Core2Duo;
using Infrastructure.Cpus.Core2Duo.Models;
using Infrastructure.Cpus.CoreI7;
using Infrastructure.Cpus.CoreI7.Models;
using Infrastructure.Wireless;
using Infrastructure.Wireless.WiFiLink.Models;
using Infrastructure.Wireless.WiMax.Models;
using Xunit;

namespace Infrastructure.Tests
{
    public class CatalogueTests
    {
        [Fact]
        public void FamilyAndModelAreFoundByName()
        {
            // A null constructor argument is enough here, because IsFamily works from the name
            // alone.
            var family = new Core2DuoCpuFamily(null);
            Assert.True(family.IsFamily("Intel Core 2 Duo T7500"));
            Assert.False(family.IsFamily("Intel Core i7"));
            Assert.True(new Core2Duo_E8400().IsModel("E8400"));
            // Model matching needs the bare code; adding the family prefix makes it fail.
            Assert.False(new Core2Duo_E8400().IsModel("Core 2 Duo E8400"));
            Assert.True(new CoreI7CpuFamily(null).IsFamily("Core i7"));
        }

        [Fact]
        public void SmallFormFactorComesFromTheModelName()
        {
            // The SU9400 is expected to be small form factor and the T7500 not.
            Assert.True(new Core2Duo_SU9400().SmallFormFactor);
            Assert.False(new Core2Duo_T7500().SmallFormFactor);
        }

        [Fact]
        public void CoreI7SecondGenerationReadsThroughTheSharedInterfaces()
        {
            ICpuModel model = new CoreI7_2600K();
            Assert.Equal(3.8, ((ITurboBoostEnabled)model).MaxTurboFrequency);
            Assert.True(((ISecondGeneration)model).SecondGeneration);
            Assert.Equal(Brand.CoreI7, model.Brand);
        }

        [Fact]
        public void WirelessModelsAreFoundByName()
        {
            IWirelessModel wimax = new WiMax_6250();
            Assert.True(wimax.IsModel("Intel(R) Centrino(R) Advanced-N + WiMAX 6250"));
            Assert.True(wimax.SupportedStandards.WiMax);
            Assert.True(new WiFiLink_5300().IsModel("Intel(R) WiFi Link 5300 AGN"));
            // The 5100 description must not match the 5300 model, even though the rest of the name
            // is the same.
            Assert.False(new WiFiLink_5300().IsModel("Intel(R) WiFi Link 5100 AGN"));
        }
    }
}
