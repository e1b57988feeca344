namespace simtra_gui.My.Resources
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
					resourceMan = new global::System.Resources.ResourceManager("simtra_gui.My.Resources.Resources", typeof(Resources).Assembly);
				}
				return resourceMan;
			}
		}
		
		internal static global::System.Drawing.Bitmap ClosedCylinder {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("ClosedCylinder")));
			}
		}
		
		internal static global::System.Drawing.Bitmap CuboidVacuumChamber {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("CuboidVacuumChamber")));
			}
		}
		
		internal static global::System.Drawing.Bitmap CylindricalVacuumChamber {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("CylindricalVacuumChamber")));
			}
		}
		
		internal static global::System.Drawing.Bitmap PlanarMagnetron {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("PlanarMagnetron")));
			}
		}
		
		internal static global::System.Drawing.Bitmap Plate {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Plate")));
			}
		}
		
		internal static global::System.Drawing.Bitmap RectangularDepositionMask {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("RectangularDepositionMask")));
			}
		}
		
		internal static global::System.Drawing.Bitmap Tube {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tube")));
			}
		}
		
		internal static global::System.Drawing.Bitmap aboutsimtra {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("aboutsimtra")));
			}
		}
		
		internal static global::System.Drawing.Bitmap arrow_down_blue {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("arrow_down_blue")));
			}
		}
		
		internal static global::System.Drawing.Bitmap arrow_up_blue {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("arrow_up_blue")));
			}
		}
		
		internal static global::System.Drawing.Bitmap circDepMask {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("circDepMask")));
			}
		}
		
		internal static global::System.Drawing.Bitmap coeff_equation {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("coeff_equation")));
			}
		}
		
		internal static global::System.Drawing.Bitmap downarrow1 {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("downarrow1")));
			}
		}
		
		internal static global::System.Drawing.Bitmap folder_search {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("folder_search")));
			}
		}
		
		internal static global::System.Drawing.Bitmap ko_red {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("ko_red")));
			}
		}
		
		internal static global::System.Drawing.Bitmap playbutton {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("playbutton")));
			}
		}
		
		internal static global::System.Drawing.Bitmap stopbutton {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("stopbutton")));
			}
		}
		
		internal static global::System.Drawing.Bitmap tinman_v2 {
			get {
				return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("tinman_v2")));
			}
		}
	}
}
