// Mono's Windows Forms opens its display once per process and is not safe to start from parallel threads.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]
