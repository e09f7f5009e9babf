using System.Collections.Generic;
using ActiveXServers;
using Xunit;

namespace ElnoLix.Tests
{
    public class EventProviderTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so this list starts empty each time.
        /// </summary>
        private readonly List<string> received = new List<string>();

        [Fact]
        public void HandlersReceiveEventsUntilRemovedOrTheComponentCloses()
        {
            ZActiveX component = new ZActiveXComponent();
            __ZActiveX_EnterModalEventHandler first = () => received.Add("first");
            __ZActiveX_EnterModalEventHandler second = () => received.Add("second");
            component.EnterModal += first;
            component.EnterModal += second;

            component.RaiseEventEnterModal();
            Assert.Equal(new[] { "first", "second" }, received);

            received.Clear();
            component.EnterModal -= first;
            component.RaiseEventEnterModal();
            Assert.Equal(new[] { "second" }, received);

            received.Clear();
            // Close7 raises BeginClose and Terminate, which have no handlers here, and then
            // disposes the provider, which unadvises the remaining sink.
            component.Close7();
            component.RaiseEventEnterModal();
            Assert.Empty(received);
        }

        [Fact]
        public void ARemoveTakesOneSubscriptionOfTheSameHandlerAndKind()
        {
            ZActiveX component = new ZActiveXComponent();
            __ZActiveX_EnterModalEventHandler twice = () => received.Add("twice");
            __ZActiveX_LeaveModalEventHandler other = () => received.Add("other");
            component.LeaveModal += other;
            component.EnterModal += twice;
            component.EnterModal += twice;

            // A new lambda is a different delegate, so this removal matches no subscription and
            // changes nothing.
            component.EnterModal -= () => received.Add("never added");
            // This takes away one of the two subscriptions, so EnterModal still reaches "twice"
            // once, and LeaveModal is untouched.
            component.EnterModal -= twice;
            component.RaiseEventEnterModal();
            component.RaiseEventLeaveModal();
            Assert.Equal(new[] { "twice", "other" }, received);
        }
    }
}
