/*
 * Holds a material library as a list of parsed commands and checks it. The constructor splits the
 * text with MaterialMtlCommand.Dissasemble and drops commands that have neither a name nor
 * arguments. Validate then walks the remaining commands in order. For each one it applies the
 * command's own name and argument checks and then a per-instruction rule, and it returns false at
 * the first failure. Data is the only state, so Validate sees any later changes made to that
 * collection.
 */
using System;
using System.Linq;

using System.Collections.ObjectModel;

namespace Torribex.DataLibrary.ObjModel
{
	public class MaterialMtl
	{
		public Collection<MaterialMtlCommand> Data
		{
			get;
			private set;
		}

		#region MaterialMtl constructors
		public MaterialMtl(string data)
		{
			this.Data = new Collection<MaterialMtlCommand>();

			foreach (MaterialMtlCommand command in MaterialMtlCommand.Dissasemble(data))
			{
				this.Data.Add(command);
			}

			// Removing at index i shifts the next command into slot i, so i is stepped back to
			// test that slot again; for example, two empty commands in a row are both removed.
			for (int i = 0; i < this.Data.Count; i++)
			{
				if (string.IsNullOrEmpty(this.Data[i].Name) && string.IsNullOrEmpty(this.Data[i].ArgumentString))
				{
					this.Data.RemoveAt(i);
					i--;
				}
			}
		}
		#endregion

		#region MaterialMtl.Validate()
		public bool Validate()
		{
			int x;
			float y;

			// Becomes true at the first newmtl and stays true, so any property command before the
			// first newmtl fails, and every later one passes this check.
			bool materialStarted = false;
			// Names from earlier newmtl commands; Contains uses ordinary case-sensitive string
			// equality, so "Wood" and "wood" count as different names.
			Collection<string> uniqueNames = new Collection<string>();

			foreach (MaterialMtlCommand command in this.Data)
			{
				//check for invalid characters
				if (!command.IsNameValid)
				{
					return false;
				}

				//check if arguments are valid and/or required
				if (!command.IsArgumentsValid())
				{
					return false;
				}

				//do any special checks we can do here
				switch (command.Instruction)
				{
					case MaterialMtlInstruction.unknown:
						return false;
					case MaterialMtlInstruction.newmtl:
						materialStarted = true;
						if (uniqueNames.Contains(command.Arguments[0]))
						{
							return false;
						}
						else
						{
							uniqueNames.Add(command.Arguments[0]);
						}
						break;

					case MaterialMtlInstruction.Ka:
					case MaterialMtlInstruction.Kd:
					case MaterialMtlInstruction.Ks:
					case MaterialMtlInstruction.Tf:
					case MaterialMtlInstruction.Ns:
						//simple float instructions
						if (!materialStarted)
						{
							return false;
						}
						break;

					case MaterialMtlInstruction.illum:
						//int instruction
						if (!materialStarted)
						{
							return false;
						}
						// Parsed with int.Parse, so an argument that is not an integer raises an
						// exception instead of giving false; the accepted range is 0 to 10
						// inclusive.
						x = int.Parse(command.Arguments[0]);
						if (x > 10 || x < 0)
						{
							return false;
						}
						break;

					case MaterialMtlInstruction.d:
					case MaterialMtlInstruction.tr:
						//simple 0-1 float instruction
						if (!materialStarted)
						{
							return false;
						}
						// Only the last argument is read, and it must lie between 0 and 1
						// inclusive.
						y = float.Parse(command.Arguments[command.Arguments.Count - 1]);
						if (y > 1 || y < 0)
						{
							return false;
						}
						break;

					case MaterialMtlInstruction.sharpness:
						//0-1000 int instruction
						if (!materialStarted)
						{
							return false;
						}
						// Same int.Parse behaviour as illum, with the range 0 to 1000 inclusive.
						x = int.Parse(command.Arguments[0]);
						if (x > 1000 || x < 0)
						{
							return false;
						}
						break;

					case MaterialMtlInstruction.Ni:
						//0.001-10 float instruction
						if (!materialStarted)
						{
							return false;
						}
						// Again only the last argument counts, with the range 0.001 to 10
						// inclusive, so 0.0005 fails and 10 passes.
						y = float.Parse(command.Arguments[command.Arguments.Count - 1]);
						if (y > 10 || y < 0.001)
						{
							return false;
						}
						break;

					case MaterialMtlInstruction.map_Ka:
					case MaterialMtlInstruction.map_Kd:
					case MaterialMtlInstruction.map_Ks:
					case MaterialMtlInstruction.map_Ns:
					case MaterialMtlInstruction.map_d:
					case MaterialMtlInstruction.disp:
					case MaterialMtlInstruction.decal:
					case MaterialMtlInstruction.bump:
					case MaterialMtlInstruction.refl:
						//only need to check if there is a material to write the map to
						if (!materialStarted)
						{
							return false;
						}
						break;
					// map_aat is the only accepted instruction that does not need an earlier
					// newmtl.
					case MaterialMtlInstruction.map_aat:
						break;
					// Any instruction without a case here makes the whole material invalid.
					default:
						return false;
				}
			}

			return true;
		}
		#endregion
	}
}
