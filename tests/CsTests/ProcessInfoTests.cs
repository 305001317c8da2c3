/*
 * Two ProcessInfo instances opened under the same fresh name share one gate: launches are counted,
 * an update is refused while any launch is unfinished, and a new launch is refused while an update
 * is held.
 */
using System;
using SyncProcess;
using Xunit;

namespace CsTests
{
    public class ProcessInfoTests
    {
        [Fact]
        public void Server_ZaehltClientsUndSperrtUpdateSolangeEinerLaeuft()
        {
            // The random suffix keeps the shared name apart from other test runs.
            string name = "ProcessInfoTest_" + Guid.NewGuid().ToString("N");
            using (var server = new ProcessInfo(name, ProcessInfoMode.Server))
            using (var client = new ProcessInfo(name, ProcessInfoMode.Server))
            {
                Assert.True(client.TryLaunchClient());
                Assert.True(client.TryLaunchClient());
                Assert.False(server.TryUpdate());
                client.FinishClient();
                // One of the two launches is still open, so the update stays blocked.
                Assert.False(server.TryUpdate());
                client.FinishClient();
                Assert.True(server.TryUpdate());
                Assert.False(client.TryLaunchClient());
                server.FinishUpdate();
                Assert.True(client.TryLaunchClient());
            }
        }

        [Fact]
        public void Client_OhneServer_LaeuftAlsEinzigeInstanz()
        {
            // Without any other instance under this name, this one alone can both launch and
            // update.
            using (var client = new ProcessInfo("ProcessInfoTest_" + Guid.NewGuid().ToString("N"), ProcessInfoMode.Client))
            {
                Assert.True(client.TryLaunchClient());
                Assert.True(client.TryUpdate());
                client.FinishClient();
            }
        }
    }
}
