/*
 * Supplies the Task builder that async Task methods bind to. Create gives a fresh
 * TaskCompletionSource, Start runs the state machine's first MoveNext on the calling thread, and
 * SetResult or SetException completes the Task exposed by the Task property. Copies of the struct
 * share tcs, since it is a reference.
 */
using System;
using System.Threading.Tasks;
namespace System.Runtime.CompilerServices
{
    struct AsyncTaskMethodBuilder
    {
        private TaskCompletionSource<object> tcs;

        public Task Task
        {
            get { return tcs.Task; }
        }

        public static AsyncTaskMethodBuilder Create()
        {
            AsyncTaskMethodBuilder atmb;
            atmb.tcs = new TaskCompletionSource<object>();
            return atmb;
        }

        public void Start<TStateMachine>(ref TStateMachine stateMachine) where TStateMachine : IAsyncStateMachine
        {
            stateMachine.MoveNext();
        }

        public void SetResult()
        {
            tcs.SetResult(null);
        }

        public void SetException(Exception exception)
        {
            tcs.SetException(exception);
        }
    }
}
