using Xunit;

// The suite shares static state (clsGlobal) and loopback stand-ins, so tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
