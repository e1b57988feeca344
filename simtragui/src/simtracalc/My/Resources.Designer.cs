namespace simtracalc.My.Resources
{
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
	internal static class Resources
	{
		private static global::System.Resources.ResourceManager resourceMan;
		
		internal static global::System.Resources.ResourceManager ResourceManager {
			get {
				if (object.ReferenceEquals(resourceMan, null)) {
					resourceMan = new global::System.Resources.ResourceManager("simtracalc.My.Resources.Resources", typeof(Resources).Assembly);
				}
				return resourceMan;
			}
		}
		
		/// <summary>The periodic table, Z = 1..92, as PTable.loadData reads it.</summary>
		internal static string TableEl {
			get {
				return ResourceManager.GetString("TableEl");
			}
		}
		
		/// <summary>The gas-speed table read by ModuleTrans.initialisatieII.</summary>
		internal static string tablevelocity {
			get {
				return ResourceManager.GetString("tablevelocity");
			}
		}
	}
}
