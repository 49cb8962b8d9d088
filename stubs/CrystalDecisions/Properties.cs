// Stand-in for the Crystal Reports runtime and viewer: the formula translation is tested directly.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("CSharpTests")]
