using System;
using System.IO;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace InTheHand.Tests
{
    /// <summary>
    /// Each test starts from the device folder's registry as it was when the run began.
    /// </summary>
    public abstract class DeviceTest
    {
        protected static readonly string registry = Path.Combine(Environment.GetEnvironmentVariable("COREDLL_DIR") ?? ".", "registry.txt");
        static byte[] seed;

        protected DeviceTest()
        {
            if (seed == null) seed = File.ReadAllBytes(registry);
            else File.WriteAllBytes(registry, seed);
        }
    }
}
