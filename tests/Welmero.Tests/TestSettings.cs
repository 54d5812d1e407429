using Xunit;

// The phone stand-in is one per process (its folder comes from the environment), so the tests
// run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
