/*
 * Summarises which material instructions a MaterialMtl uses. The constructor makes one pass over
 * material.Data and sets the flag for each instruction it meets. The flags start false, are never
 * cleared and are read-only from outside, so one occurrence is enough and order and count do not
 * matter. The grouped properties at the top are computed from these flags on each read. No
 * validation is done, so caps can be built from a material that Validate would reject.
 */
using Torribex.DataLibrary;

namespace Torribex.DataLibrary.ObjModel
{
	public class MaterialMtlCaps
	{
		/// <summary>
		/// Each colour group is true when either the plain instruction or its map is present; for
		/// example, a material whose only properties are newmtl and map_Kd gives RequiresDiffuse
		/// true and RequiresAmbient false.
		/// </summary>
		public bool RequiresAmbient { get { return this.RequiresKa || this.RequiresMap_Ka; } }
		public bool RequiresDiffuse { get { return this.RequiresKd || this.RequiresMap_Kd; } }
		public bool RequiresSpecular { get { return this.RequiresKs || this.RequiresMap_Ks; } }
		/// <summary>
		/// Counts only the six map_ instructions; disp, decal, bump and refl leave it false.
		/// </summary>
		public bool RequiresMaps { get { return this.RequiresMap_aat || this.RequiresMap_d || this.RequiresMap_Ka || this.RequiresMap_Kd || this.RequiresMap_Ks || this.RequiresMap_Ns; } }
		/// <summary>
		/// Counts Ka, Kd and Ks but not Tf, so a material whose only colour is Tf reports false
		/// here and true for RequiresTf.
		/// </summary>
		public bool RequiresColouring { get { return this.RequiresKa || this.RequiresKd || this.RequiresKs; } }

		/// <summary>
		/// Each flag below is set by exactly one instruction case in the constructor and keeps its
		/// default false when that instruction never appears.
		/// </summary>
		public bool RequiresNewmtl { get; private set; }
		public bool RequiresKa { get; private set; }
		public bool RequiresKd { get; private set; }
		public bool RequiresKs { get; private set; }
		public bool RequiresTf { get; private set; }
		public bool RequiresIllum { get; private set; }
		public bool RequiresD { get; private set; }
		public bool RequiresNs { get; private set; }
		public bool RequiresSharpness { get; private set; }
		public bool RequiresNi { get; private set; }
		public bool RequiresMap_Ka { get; private set; }
		public bool RequiresMap_Kd { get; private set; }
		public bool RequiresMap_Ks { get; private set; }
		public bool RequiresMap_Ns { get; private set; }
		public bool RequiresMap_d { get; private set; }
		public bool RequiresMap_aat { get; private set; }
		public bool RequiresDisp { get; private set; }
		public bool RequiresDecal { get; private set; }
		public bool RequiresBump { get; private set; }
		public bool RequiresRefl { get; private set; }
		public bool RequiresTr { get; private set; }


		#region MaterialMtlCaps constructor
		/// <summary>
		/// material must not be null, because its Data is read directly.
		/// </summary>
		public MaterialMtlCaps(MaterialMtl material)
		{
			foreach (MaterialMtlCommand command in material.Data)
			{
				// An instruction with no case here, such as unknown, leaves every flag unchanged,
				// and repeating an instruction sets the same flag again with no other effect.
				switch (command.Instruction)
				{
					case MaterialMtlInstruction.newmtl:
						this.RequiresNewmtl = true;
						break;
					case MaterialMtlInstruction.Ka:
						this.RequiresKa = true;
						break;
					case MaterialMtlInstruction.Kd:
						this.RequiresKd = true;
						break;
					case MaterialMtlInstruction.Ks:
						this.RequiresKs = true;
						break;
					case MaterialMtlInstruction.Tf:
						this.RequiresTf = true;
						break;
					case MaterialMtlInstruction.illum:
						this.RequiresIllum = true;
						break;
					case MaterialMtlInstruction.d:
						this.RequiresD = true;
						break;
					case MaterialMtlInstruction.Ns:
						this.RequiresNs = true;
						break;
					case MaterialMtlInstruction.sharpness:
						this.RequiresSharpness = true;
						break;
					case MaterialMtlInstruction.Ni:
						this.RequiresNi = true;
						break;
					case MaterialMtlInstruction.map_Ka:
						this.RequiresMap_Ka = true;
						break;
					case MaterialMtlInstruction.map_Kd:
						this.RequiresMap_Kd = true;
						break;
					case MaterialMtlInstruction.map_Ks:
						this.RequiresMap_Ks = true;
						break;
					case MaterialMtlInstruction.map_Ns:
						this.RequiresMap_Ns = true;
						break;
					case MaterialMtlInstruction.map_d:
						this.RequiresMap_d = true;
						break;
					case MaterialMtlInstruction.map_aat:
						this.RequiresMap_aat = true;
						break;
					case MaterialMtlInstruction.disp:
						this.RequiresDisp = true;
						break;
					case MaterialMtlInstruction.decal:
						this.RequiresDecal = true;
						break;
					case MaterialMtlInstruction.bump:
						this.RequiresBump = true;
						break;
					case MaterialMtlInstruction.refl:
						this.RequiresRefl = true;
						break;
					case MaterialMtlInstruction.tr:
						this.RequiresTr = true;
						break;
				}
			}
		}
		#endregion
	}
}
