/*
 * Summarises which OBJ instructions a ModelObj uses. The constructor makes one pass over
 * model.Data and sets a flag for each instruction it meets. For cstype commands it also sets a
 * flag for the named curve or surface type. Flags are only ever set, so one occurrence suffices
 * and order does not matter. The grouped properties combine these flags on each read, and the
 * groups overlap, so one instruction can raise several of them. Nothing is checked for validity;
 * the flags only record presence.
 */
using System;

namespace Torribex.DataLibrary.ObjModel
{
	public class ModelObjCaps
	{
		/// <summary>
		/// True for any free-form vertex, attribute, element or body statement, for con, mg, ctech
		/// and stech, and for the old statements bsp, bzp, cdc and cdp; res counts only toward
		/// RequiresOldFeatures.
		/// </summary>
		public bool RequiresFreeFormGeometry
		{
			get { return this.RequiresVp || this.RequiresCstype || this.RequiresDeg || this.RequiresBmat || this.RequiresStep || this.RequiresCurv || this.RequiresCurv2 || this.RequiresSurf || this.RequiresFreeFormBodyStatments || this.RequiresConnectivity || this.RequiresMg || this.RequiresCtech || this.RequiresStech || this.RequiresBsp || this.RequiresBzp || this.RequiresCdc || this.RequiresCdp; }
		}

		/// <summary>
		/// Includes bevel, c_interp and d_interp, which also count as display attributes, so a file
		/// whose only instruction is bevel reports both groups.
		/// </summary>
		public bool RequiresPolygonalGeometry
		{
			get { return this.RequiresP || this.RequiresL || this.RequiresF || this.RequiresBevel || this.RequiresC_interp || this.RequiresD_interp; }
		}

		public bool RequiresGeneralStatement
		{
			// call, scmp and csh belong to this group and to no other.
			get { return this.RequiresCall || this.RequiresScmp || this.RequiresCsh; }
		}

		public bool RequiresVertexData
		{
			// Includes cstype, deg and step as well as v, vt, vn and vp, but not bmat, which
			// counts only toward free-form geometry.
			get { return this.RequiresV || this.RequiresVt || this.RequiresVn || this.RequiresVp || this.RequiresCstype || this.RequiresDeg || this.RequiresStep; }
		}

		public bool RequiresElements
		{
			// Mixes polygonal and free-form elements; for example, a file with only curv gives
			// RequiresElements and RequiresFreeFormGeometry but not RequiresPolygonalGeometry.
			get { return this.RequiresP || this.RequiresL || this.RequiresF || this.RequiresCurv || this.RequiresCurv2 || this.RequiresSurf; }
		}

		public bool RequiresFreeFormBodyStatments
		{
			get { return this.RequiresParm || this.RequiresTrim || this.RequiresHole || this.RequiresScrv || this.RequiresSp || this.RequiresEnd; }
		}

		public bool RequiresConnectivity
		{
			get { return this.RequiresCon; }
		}

		public bool RequiresGrouping
		{
			// mg is shared with RequiresFreeFormGeometry, so a file with mg reports both groups.
			get { return this.RequiresG || this.RequiresS || this.RequiresMg || this.RequiresO; }
		}

		public bool RequiresDisplayAttributes
		{
			// Overlaps three other groups: bevel and the two interp flags are polygonal, ctech and
			// stech are free-form, and the four library and use flags also drive RequiresMaps and
			// RequiresMtls.
			get { return this.RequiresBevel || this.RequiresC_interp || this.RequiresD_interp || this.RequiresLod || this.RequiresUsemtl || this.RequiresMtllib || this.RequiresUsemap || this.RequiresMaplib || this.RequiresShadow_obj || this.RequiresTrace_obj || this.RequiresCtech || this.RequiresStech; }
		}

		/// <summary>
		/// Shares bsp, bzp, cdc and cdp with RequiresFreeFormGeometry; res appears only here.
		/// </summary>
		public bool RequiresOldFeatures
		{
			get { return this.RequiresBsp || this.RequiresBzp || this.RequiresCdc || this.RequiresCdp || this.RequiresRes; }
		}

		public bool RequiresCall { get; private set; }
		public bool RequiresScmp { get; private set; }
		public bool RequiresCsh { get; private set; }
		public bool RequiresV { get; private set; }
		public bool RequiresVt { get; private set; }
		public bool RequiresVn { get; private set; }
		public bool RequiresVp { get; private set; }
		public bool RequiresCstype { get; private set; }
		public bool RequiresDeg { get; private set; }
		public bool RequiresBmat { get; private set; }
		public bool RequiresStep { get; private set; }
		public bool RequiresP { get; private set; }
		public bool RequiresL { get; private set; }
		public bool RequiresF { get; private set; }
		public bool RequiresCurv { get; private set; }
		public bool RequiresCurv2 { get; private set; }
		public bool RequiresSurf { get; private set; }
		public bool RequiresParm { get; private set; }
		public bool RequiresTrim { get; private set; }
		public bool RequiresHole { get; private set; }
		public bool RequiresScrv { get; private set; }
		public bool RequiresSp { get; private set; }
		public bool RequiresEnd { get; private set; }
		public bool RequiresCon { get; private set; }
		public bool RequiresG { get; private set; }
		public bool RequiresS { get; private set; }
		public bool RequiresMg { get; private set; }
		public bool RequiresO { get; private set; }
		public bool RequiresBevel { get; private set; }
		public bool RequiresC_interp { get; private set; }
		public bool RequiresD_interp { get; private set; }
		public bool RequiresLod { get; private set; }
		public bool RequiresUsemtl { get; private set; }
		public bool RequiresMtllib { get; private set; }
		public bool RequiresUsemap { get; private set; }
		public bool RequiresMaplib { get; private set; }
		public bool RequiresShadow_obj { get; private set; }
		public bool RequiresTrace_obj { get; private set; }
		public bool RequiresCtech { get; private set; }
		public bool RequiresStech { get; private set; }
		public bool RequiresBsp { get; private set; }
		public bool RequiresBzp { get; private set; }
		public bool RequiresCdc { get; private set; }
		public bool RequiresCdp { get; private set; }
		public bool RequiresRes { get; private set; }
		/// <summary>
		/// Each of these two groups is true for either its library statement or its use statement.
		/// </summary>
		public bool RequiresMaps { get { return this.RequiresMaplib || this.RequiresUsemap; } }
		public bool RequiresMtls { get { return this.RequiresMtllib || this.RequiresUsemtl; } }

		//cstype
		public bool RequiresCstypeBmatrix { get; private set; }
		/// <summary>
		/// These type flags are set only from the argument of cstype commands;
		/// RequiresCstypeBmatrix is separate from RequiresBmat, which tracks bmat commands.
		/// </summary>
		public bool RequiresCstypeBezier { get; private set; }
		public bool RequiresCstypeBspline { get; private set; }
		public bool RequiresCstypeCardinal { get; private set; }
		public bool RequiresCstypeTaylor { get; private set; }

		#region ModelObjCaps constructor
		/// <summary>
		/// model must not be null, because its Data is read directly.
		/// </summary>
		public ModelObjCaps(ModelObj model)
		{
			foreach (ModelObjCommand command in model.Data)
			{
				// An instruction with no case here sets no flag, so it affects no group.
				switch (command.Instruction)
				{
					case ModelObjInstruction.call:
						this.RequiresCall = true;
						break;
					case ModelObjInstruction.scmp:
						this.RequiresScmp = true;
						break;
					case ModelObjInstruction.csh:
						this.RequiresCsh = true;
						break;
					case ModelObjInstruction.v:
						this.RequiresV = true;
						break;
					case ModelObjInstruction.vt:
						this.RequiresVt = true;
						break;
					case ModelObjInstruction.vn:
						this.RequiresVn = true;
						break;
					case ModelObjInstruction.vp:
						this.RequiresVp = true;
						break;
					case ModelObjInstruction.cstype:
						// Set for every cstype command, even when the type name below matches none
						// of the five cases.
						this.RequiresCstype = true;

						string cstype = command.ArgumentString;

						// The "rat" prefix is matched ignoring case and removed, and only then is
						// the rest trimmed; for example, "rat bspline" and "RATbspline" both
						// become "bspline", while an argument without the prefix is looked up
						// untrimmed.
						if (cstype.StartsWith("rat", StringComparison.OrdinalIgnoreCase))
						{
							cstype = cstype.Substring(3).Trim();
						}
						// The lookup is case sensitive and maps the index found to an enum value
						// by adding two and halving it, so CsTypes is read as pairs of entries per
						// type; a name not found gives index -1, which maps to zero and matches
						// none of the cases below.
						switch ((ModelObjCstype)((Array.IndexOf(ModelObjCommand.CsTypes, cstype) + 2) / 2))
						{
							// Several cstype commands in one file can set several of these flags;
							// they do not exclude each other.
							case ModelObjCstype.bezier:
								this.RequiresCstypeBezier = true;
								break;
							case ModelObjCstype.bmatrix:
								this.RequiresCstypeBmatrix = true;
								break;
							case ModelObjCstype.bspline:
								this.RequiresCstypeBspline = true;
								break;
							case ModelObjCstype.cardinal:
								this.RequiresCstypeCardinal = true;
								break;
							case ModelObjCstype.taylor:
								this.RequiresCstypeTaylor = true;
								break;
						}
						break;
					case ModelObjInstruction.deg:
						this.RequiresDeg = true;
						break;
					case ModelObjInstruction.bmat:
						this.RequiresBmat = true;
						break;
					case ModelObjInstruction.step:
						this.RequiresStep = true;
						break;
					case ModelObjInstruction.p:
						this.RequiresP = true;
						break;
					case ModelObjInstruction.l:
						this.RequiresL = true;
						break;
					case ModelObjInstruction.f:
						this.RequiresF = true;
						break;
					case ModelObjInstruction.curv:
						this.RequiresCurv = true;
						break;
					case ModelObjInstruction.curv2:
						this.RequiresCurv2 = true;
						break;
					case ModelObjInstruction.surf:
						this.RequiresSurf = true;
						break;
					// parm, trim, hole, scrv, sp and end feed RequiresFreeFormBodyStatments, which
					// in turn makes RequiresFreeFormGeometry true.
					case ModelObjInstruction.parm:
						this.RequiresParm = true;
						break;
					case ModelObjInstruction.trim:
						this.RequiresTrim = true;
						break;
					case ModelObjInstruction.hole:
						this.RequiresHole = true;
						break;
					case ModelObjInstruction.scrv:
						this.RequiresScrv = true;
						break;
					case ModelObjInstruction.sp:
						this.RequiresSp = true;
						break;
					case ModelObjInstruction.end:
						this.RequiresEnd = true;
						break;
					// con alone drives RequiresConnectivity and through it
					// RequiresFreeFormGeometry.
					case ModelObjInstruction.con:
						this.RequiresCon = true;
						break;
					case ModelObjInstruction.g:
						this.RequiresG = true;
						break;
					case ModelObjInstruction.s:
						this.RequiresS = true;
						break;
					case ModelObjInstruction.mg:
						this.RequiresMg = true;
						break;
					case ModelObjInstruction.o:
						this.RequiresO = true;
						break;
					case ModelObjInstruction.bevel:
						this.RequiresBevel = true;
						break;
					case ModelObjInstruction.c_interp:
						this.RequiresC_interp = true;
						break;
					case ModelObjInstruction.d_interp:
						this.RequiresD_interp = true;
						break;
					case ModelObjInstruction.lod:
						this.RequiresLod = true;
						break;
					// The four library and use statements count toward RequiresDisplayAttributes
					// and also toward RequiresMaps or RequiresMtls.
					case ModelObjInstruction.maplib:
						this.RequiresMaplib = true;
						break;
					case ModelObjInstruction.mtllib:
						this.RequiresMtllib = true;
						break;
					case ModelObjInstruction.usemap:
						this.RequiresUsemap = true;
						break;
					case ModelObjInstruction.usemtl:
						this.RequiresUsemtl = true;
						break;
					case ModelObjInstruction.shadow_obj:
						this.RequiresShadow_obj = true;
						break;
					case ModelObjInstruction.trace_obj:
						this.RequiresTrace_obj = true;
						break;
					// ctech and stech count both as display attributes and as free-form geometry.
					case ModelObjInstruction.ctech:
						this.RequiresCtech = true;
						break;
					case ModelObjInstruction.stech:
						this.RequiresStech = true;
						break;
					case ModelObjInstruction.bsp:
						this.RequiresBsp = true;
						break;
					case ModelObjInstruction.bzp:
						this.RequiresBzp = true;
						break;
					case ModelObjInstruction.cdc:
						this.RequiresCdc = true;
						break;
					case ModelObjInstruction.cdp:
						this.RequiresCdp = true;
						break;
					// A file whose only instruction is res reports RequiresOldFeatures true and
					// every other group false.
					case ModelObjInstruction.res:
						this.RequiresRes = true;
						break;
				}
			}
		}
		#endregion
	}
}
