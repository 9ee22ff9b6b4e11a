/*
 * Checks that, while the initialized flag is cleared, every public static method marked with
 * ExcelFunction returns a neutral result: 0.0, 0, "" or "0".
 */
using System.Linq;
using System.Reflection;
using ExcelDna.Integration;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Tests
{
    public class NeutralValuesTests
    {
        [Fact]
        public void EveryFunctionGivesItsNeutralValueBeforeSignIn()
        {
            GalroTia.Eticadata.myIsInitialized = false;
            var functions = typeof(GalroTia.Eticadata).GetMethods(BindingFlags.Public | BindingFlags.Static)
                .Where(m => m.GetCustomAttribute<ExcelFunctionAttribute>() != null).ToList();
            // The count guard makes an empty reflection result fail rather than pass with nothing
            // checked.
            Assert.True(functions.Count > 80);
            foreach (MethodInfo f in functions)
            {
                // A value-type parameter gets its default (0, false); every other parameter gets
                // the string "1".
                object[] args = f.GetParameters().Select(p => p.ParameterType.IsValueType ? System.Activator.CreateInstance(p.ParameterType) : "1").ToArray();
                object result = f.Invoke(null, args);
                Assert.True(Equals(result, 0.0) || Equals(result, 0) || Equals(result, "") || Equals(result, "0"), f.Name + " gave " + result);
            }
        }
    }
}
