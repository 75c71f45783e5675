// Stand-in for the test executive engine's run of a testplan: walks the statements of the main
// sequence (loops, conditions, calls, branches on failure), runs each test's actions plainly from
// the values given, judges the limits (at each UUT position of a multi-UUT testplan) and reports
// what happens through the events, in order. On a window's message loop the window's messages go
// through between statements and while a .NET action runs, as the engine's run goes on beside the
// window. A pause takes hold between statements of the main sequence; Continue and Step take the
// run on from there.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Specialized;
using TS = DorveTor.TestplanState;

namespace TestExecSLEngine
{
	/// <summary>What a run tells its host, in the order of the engine's events.</summary>
	public interface IRunEvents
	{
		void AdviseClearReport();
		void BeforeTestplanBegin(int count);
		void BeforeTestBegin(string testName, string seqName, string fileName);
		void AfterTestDone(string testName, string seqName, string fileName);
		void BeforeSubSequenceBegin(string seqName, string fileName);
		void AfterSubSequenceEnd(string seqName, string fileName);
		void UserDefinedMessage(int id, string message);
		void ReportMessage(string message);
		void ReportMessageEx1(string message, int position);
		void AfterTestplanPause(int state, string testName);
		void AdviseUpdate();
		void AfterTestplanStop(int state);
	}

	/// <summary>The control a testplan is loaded in: where its run reports to, and how.</summary>
	public interface IEngineHost
	{
		IRunEvents Events { get; }
		bool TestEventsEnabled { get; }
		bool AdviseUpdateEventEnabled { get; }
		int AdviseUpdateInterval { get; }
	}

	public partial class EngPlan
	{
		public IEngineHost Host;
		internal Runner Active;
		int runs;

		/// <summary>
		/// Starts a run: on a window's message loop it runs once the caller has returned, as the
		/// engine's run goes on after Run returns; without one it runs at once.
		/// </summary>
		void StartRun()
		{
			if (Active != null) return;
			var runner = Active = new Runner(this, Host.Events, Host.TestEventsEnabled, Host.AdviseUpdateEventEnabled, Host.AdviseUpdateInterval);
			State = Runner.Running;
			Go(() => runner.Run(++runs));
		}

		void Go(Func<int> run)
		{
			SendOrPostCallback go = _ => { try { run(); } finally { if (State != Runner.Paused) Active = null; } };
			var context = SynchronizationContext.Current;
			if (context != null && context.GetType() != typeof(SynchronizationContext)) context.Post(go, null);
			else go(null);
		}

		/// <summary>Pauses a running plan before its next statement.</summary>
		public void Pause()
		{
			if (Active == null || State != Runner.Running) return;
			State = Runner.Paused;
			Host.Events.AfterTestplanPause(Runner.Paused, CurrentTestExecuting);
		}

		/// <summary>Takes a paused run on: to its end, or (stepping) to the end of the next test.</summary>
		void Resume(int state)
		{
			if (Active == null || State != Runner.Paused) return;
			var runner = Active;
			State = state;
			Go(runner.Resume);
		}

		void DorveTor.ITestplan.Continue() => Resume(Runner.Running);
		void DorveTor.ITestplan.Step() => Resume(Runner.StepPause);

		/// <summary>Ends the run after the test in progress; a paused run ends at once.</summary>
		void EndRun(bool abort)
		{
			if (Active == null) return;
			Active.Stop(abort);
			Resume(Runner.Running);
		}
	}

	public class Runner
	{
		// 001's TestplanState numbers.
		public const int NotRun = (int)TS.TestplanNotRun, Running = (int)TS.TestplanRunning, Paused = (int)TS.TestplanPaused,
			StepPause = (int)TS.TestplanStepPause, Abort = (int)TS.TestplanAbort, Stopped = (int)TS.TestplanStopped,
			Passed = (int)TS.TestplanPassed, Failed = (int)TS.TestplanFailed, Exception = (int)TS.TestplanException;

		readonly EngPlan plan;
		readonly IRunEvents events;
		readonly bool testEvents;
		readonly int updateInterval;
		DateTime lastUpdate = DateTime.MinValue;
		bool failed, aborted, stopped, halted;
		EngSequence selected;
		int depth, pausedAt = -1;
		readonly Dictionary<string, object> instances = new Dictionary<string, object>();
		internal readonly HashSet<string> Connected = new HashSet<string>();

		public Runner(EngPlan plan, IRunEvents events, bool testEvents, bool adviseUpdate, int updateInterval)
		{
			this.plan = plan; this.events = events; this.testEvents = testEvents;
			this.updateInterval = adviseUpdate ? Math.Max(updateInterval, 0) : -1;
		}

		/// <summary>Runs the main sequence and returns the state it stopped (or paused) in.</summary>
		public int Run(int count)
		{
			selected = plan.Selected;
			plan.State = Running;
			plan.CurrentTestCount = 0;
			plan.ResetUutStates();
			events.AdviseClearReport();
			events.BeforeTestplanBegin(count);
			pausedAt = 0;
			return Resume();
		}

		/// <summary>Runs the main sequence from where it paused.</summary>
		internal int Resume()
		{
			int state;
			try
			{
				int from = pausedAt;
				pausedAt = -1;
				RunSequence(plan, plan.Sequences.First(), from);
				if (pausedAt >= 0) return Paused;
				state = aborted ? Abort : halted ? Stopped : failed ? Failed : Passed;
			}
			catch (System.Exception ex)
			{
				events.ReportMessage("Exception: " + ex.Message);
				state = Exception;
			}
			plan.Selected = selected;
			plan.SelectedStatement = null;
			if (updateInterval >= 0) events.AdviseUpdate();
			plan.State = state;
			if (state == Passed || state == Failed) plan.CountUuts();
			if (aborted || halted) plan.CutShortUuts();
			// A run that the operator ended, by Stop as by Abort, stops with the reason TestplanAbort.
			events.AfterTestplanStop(halted ? Abort : state);
			return state;
		}

		bool Ended => aborted || stopped;

		/// <summary>Ends the run after the test in progress; an abort ends it as aborted.</summary>
		internal void Stop(bool abort = false) { if (abort) aborted = true; else stopped = halted = true; }

		void RunSequence(EngPlan owner, EngSequence seq, int from = 0)
		{
			var before = owner.Selected;
			var running = plan.RunningSequence;
			owner.Selected = plan.RunningSequence = seq;
			try { Walk(owner, seq.List, from, seq.List.Count); }
			finally { owner.Selected = before; plan.RunningSequence = running; }
		}

		/// <summary>Runs the statements from..to-1; a failed test may branch to another statement of the same list.</summary>
		void Walk(EngPlan owner, List<EngStatement> list, int from, int to)
		{
			depth++;
			try { WalkFrom(owner, list, from, to); }
			finally { depth--; }
		}

		void WalkFrom(EngPlan owner, List<EngStatement> list, int from, int to)
		{
			int i = from;
			while (i < to)
			{
				Pump();
				if (Ended) break;
				if (depth == 1 && plan.State == Paused) { pausedAt = i; return; }
				var st = list[i];
				if (st.Skip || !st.Enabled)
				{
					i = st.Kind == EngStatement.ForIn || st.Kind == EngStatement.ForTo || st.Kind == EngStatement.IfThen ? Match(list, i) + 1 : i + 1;
					continue;
				}
				switch (st.Kind)
				{
					case EngStatement.Test:
						bool passed = RunTest(owner, st);
						if (plan.State == StepPause)
						{
							plan.State = Paused;
							events.AfterTestplanPause(StepPause, st.Name);
						}
						if (!passed)
						{
							if (!st.PassFail) failed = true;
							string branchTo = st.OnFailBranchTo;
							if (branchTo == "<Stop Testplan>") { stopped = true; break; }
							if (branchTo.Length > 0 && branchTo != "<Continue>")
							{
								int target = list.FindIndex(s => s.Name == branchTo || s.Text == branchTo);
								if (target < 0) throw new InvalidOperationException("Branch target " + branchTo + " not found");
								i = target;
								continue;
							}
							if (!st.PassFail && owner.Preference.HaltOnFailure && !owner.Preference.IgnoreFailures) stopped = true;
						}
						break;
					case EngStatement.ForIn:
					case EngStatement.ForTo:
						{
							int end = Match(list, i);
							foreach (var v in LoopValues(owner, st))
							{
								LoopVariable(owner, st).Value = v;
								Walk(owner, list, i + 1, end);
								if (Ended) break;
							}
							i = end + 1;
							continue;
						}
					case EngStatement.IfThen:
						{
							int end = Match(list, i);
							int els = Match(list, i, true);
							if (els >= end) els = -1;
							bool cond = Condition(owner, st.Text.Substring(3, st.Text.Length - 3).Trim());
							if (cond) Walk(owner, list, i + 1, els >= 0 ? els : end);
							else if (els >= 0) Walk(owner, list, els + 1, end);
							i = end + 1;
							continue;
						}
					case EngStatement.Assign:
						{
							int eq = st.Text.IndexOf('=');
							Symbol(owner, st.Text.Substring(0, eq).Trim()).Value = Operand(owner, st.Text.Substring(eq + 1));
							break;
						}
					case EngStatement.Call:
						RunCall(owner, st);
						break;
				}
				i++;
			}
		}

		static bool OnWindowLoop => SynchronizationContext.Current is WindowsFormsSynchronizationContext;

		/// <summary>Lets the window's messages through (Stop, Abort, Pause, Exit act on the run then).</summary>
		static void Pump() { if (OnWindowLoop) Application.DoEvents(); }

		/// <summary>The statement closing the loop, condition or group opened at i (with else: the else of that level).</summary>
		static int Match(List<EngStatement> list, int i, bool findElse = false)
		{
			int depth = 0;
			for (int j = i + 1; j < list.Count; j++)
			{
				int k = list[j].Kind;
				if (k == EngStatement.ForIn || k == EngStatement.ForTo || k == EngStatement.IfThen) depth++;
				else if (k == EngStatement.Next || k == EngStatement.EndIf) { if (depth == 0) return j; depth--; }
				else if (findElse && k == EngStatement.Else && depth == 0) return j;
			}
			throw new InvalidOperationException("Statement '" + list[i].Text + "' is not closed");
		}

		EngSymbol LoopVariable(EngPlan owner, EngStatement st) => Symbol(owner, st.Text.Substring(4).Trim().Split(' ')[0]);

		IEnumerable<object> LoopValues(EngPlan owner, EngStatement st)
		{
			string head = st.Text.Substring(4).Trim();
			if (st.Kind == EngStatement.ForIn)
			{
				foreach (var v in head.Substring(head.IndexOf(" in ", StringComparison.OrdinalIgnoreCase) + 4).Split(','))
					yield return Operand(owner, v);
				yield break;
			}
			// for X = a to b [step s]
			string rest = head.Substring(head.IndexOf('=') + 1);
			var parts = rest.Split(new[] { " to ", " step " }, StringSplitOptions.None);
			double a = Values.ToDouble(Operand(owner, parts[0])), b = Values.ToDouble(Operand(owner, parts[1]));
			double step = parts.Length > 2 ? Values.ToDouble(Operand(owner, parts[2])) : 1;
			if (step == 0) throw new InvalidOperationException("Loop step 0");
			for (double v = a; step > 0 ? v <= b : v >= b; v += step) yield return v;
		}

		EngSymbol Symbol(EngPlan owner, string name)
		{
			name = name.Trim();
			int dot = name.IndexOf('.');
			var s = dot > 0 ? owner.FindSymbol(name.Substring(0, dot), name.Substring(dot + 1)) : owner.FindSymbol(null, name);
			if (s == null) throw new InvalidOperationException("Symbol " + name + " not found");
			return s;
		}

		/// <summary>A literal, a quoted text or a symbol; the UUT position bounds are the engine's own.</summary>
		object Operand(EngPlan owner, string text)
		{
			text = text.Trim();
			if (text.Length > 1 && text[0] == '"' && text[text.Length - 1] == '"') return text.Substring(1, text.Length - 2);
			if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) return d;
			string bare = text.Substring(text.IndexOf('.') + 1);
			int dot = text.IndexOf('.');
			var s = dot > 0 ? owner.FindSymbol(text.Substring(0, dot), bare) : owner.FindSymbol(null, text);
			if (s != null) return s.Value;
			if (bare == "UutMinPosId") return 1;
			if (bare == "UutMaxPosId") return Math.Max(owner.Preference.MultiUUTNumPositions, 1);
			throw new InvalidOperationException("Symbol " + text + " not found");
		}

		bool Condition(EngPlan owner, string text)
		{
			if (text.EndsWith(" then", StringComparison.OrdinalIgnoreCase)) text = text.Substring(0, text.Length - 5);
			foreach (var op in new[] { "==", "!=", "<>", "<=", ">=", "<", ">" })
			{
				int at = text.IndexOf(op, StringComparison.Ordinal);
				if (at < 0) continue;
				object a = Operand(owner, text.Substring(0, at)), b = Operand(owner, text.Substring(at + op.Length));
				int cmp = Values.IsNumber(a) && Values.IsNumber(b) ? Values.ToDouble(a).CompareTo(Values.ToDouble(b))
					: string.CompareOrdinal(Values.ToText(a), Values.ToText(b));
				switch (op)
				{
					case "==": return cmp == 0;
					case "!=": case "<>": return cmp != 0;
					case "<=": return cmp <= 0;
					case ">=": return cmp >= 0;
					case "<": return cmp < 0;
					default: return cmp > 0;
				}
			}
			return Values.ToDouble(Operand(owner, text)) != 0;
		}

		void RunCall(EngPlan owner, EngStatement st)
		{
			var target = owner.CallTarget(st);
			if (target == null) throw new InvalidOperationException("Sequence " + st.CallSequenceName + " not found");
			var targetPlan = string.IsNullOrEmpty(st.CallTestplanName) ? owner : owner.Library(st.CallTestplanName);
			foreach (var p in st.CallParameters.List)
			{
				var into = target.InterfaceParms.Symbols.Item(p.Name);
				if (into != null) into.Value = p.Value;
			}
			events.BeforeSubSequenceBegin(st.CallSequenceName, st.CallTestplanName);
			RunSequence(targetPlan, target);
			events.AfterSubSequenceEnd(st.CallSequenceName, st.CallTestplanName);
		}

		/// <summary>Runs a test's actions and judges their limits; true when every limit held and no action failed.</summary>
		bool RunTest(EngPlan owner, EngStatement st)
		{
			owner.SelectedStatement = st;
			plan.CurrentTestExecuting = st.Name;
			string seq = owner.Selected.Name;
			if (testEvents) events.BeforeTestBegin(st.Name, seq, owner.Path);
			bool pass = true;
			var positions = plan.PositionsToTest(st);
			var failedAt = new bool[positions.DefaultIfEmpty().Max() + 1];
			foreach (var action in st.Actions.List)
			{
				Dictionary<string, object> outputs;
				try { outputs = RunAction(owner, action); }
				catch (System.Exception ex)
				{
					if (owner.Preference.ReportExceptions) events.ReportMessage(st.Name + ": " + action.Name + ": " + (ex.InnerException ?? ex).Message);
					pass = false;
					foreach (int position in positions) failedAt[position] = true;
					continue;
				}
				if (aborted) break;
				foreach (int position in positions)
				{
					plan.UutPosition = position;
					foreach (var limit in action.Limits.Visible)
					{
						bool ok = outputs.TryGetValue(limit.OutputName, out var v) && limit.Passes(v = AtPosition(v, position));
						string message = st.Name + ": " + limit.OutputName + " = " + Values.ToText(v) + (ok ? " passed" : " failed");
						if (ok ? owner.Preference.ReportPass : owner.Preference.ReportFail)
						{
							events.ReportMessage(message);
							events.ReportMessageEx1(message + "\r\n", position);
						}
						failedAt[position] |= !ok;
					}
				}
			}
			foreach (int position in positions)
			{
				plan.SetUutState(position, !failedAt[position]);
				pass &= !failedAt[position];
			}
			plan.CurrentTestCount++;
			if (testEvents) events.AfterTestDone(st.Name, seq, owner.Path);
			if (updateInterval >= 0 && (DateTime.Now - lastUpdate).TotalMilliseconds >= updateInterval)
			{
				lastUpdate = DateTime.Now;
				events.AdviseUpdate();
			}
			return pass;
		}

		/// <summary>The value measured at the position: one of a list given per position (separated by commas), else the value.</summary>
		static object AtPosition(object value, int position)
		{
			if (position == 0 || !(value is string text) || !text.Contains(",")) return value;
			string[] values = text.Split(',');
			return values[Math.Min(Math.Max(position - 1, 0), values.Length - 1)];
		}

		Dictionary<string, object> RunAction(EngPlan owner, EngAction action)
		{
			var outputs = new Dictionary<string, object>();
			object In(string name) => action.Symbols.Item(name)?.Value;
			switch (action.Name)
			{
				case "EchoInt32": case "EchoReal64": case "EchoString":
					outputs["Result"] = Values.ToType(In("Input"), action.Def.Outputs[0].Type);
					break;
				case "SendUserDefinedMessage":
					events.UserDefinedMessage(Convert.ToInt32(In("messageid")), Values.ToText(In("message")));
					break;
				case "SendReportMsg":
					events.ReportMessage(Values.ToText(In("Message")));
					break;
				case "AbortTestplan":
					aborted = true;
					break;
				case "Switching":
					Switch(owner, action);
					break;
				default:
					if (action.Def.IsDotNet) return RunDotNet(owner, action);
					throw new InvalidOperationException("Unknown action " + action.Name);
			}
			return outputs;
		}

		/// <summary>Connects each path's nodes at setup and parts them at cleanup; every node must be in a topology file of the plan.</summary>
		void Switch(EngPlan owner, EngAction action)
		{
			var nodes = new HashSet<string>();
			foreach (var t in owner.Preference.TopologyFiles.List)
				if (!string.IsNullOrEmpty(t.FileName) && File.Exists(t.FileName))
					foreach (var line in File.ReadAllLines(t.FileName))
					{
						var w = line.Trim().Split(new[] { ' ' }, 2);
						if (w.Length == 2 && w[0] == "node") nodes.Add(w[1].Trim());
					}
			var paths = action.Symbols.List.Where(s => s.Name.StartsWith("Path (")).Select(s => Values.ToText(s.Value)).Where(p => p.Trim().Length > 0).ToList();
			foreach (var path in paths)
			{
				var ends = path.Split('|').Select(n => n.Trim()).ToArray();
				var unknown = ends.FirstOrDefault(n => !nodes.Contains(n));
				if (unknown != null) throw new InvalidOperationException("Node " + unknown + " is not in the topology");
			}
			foreach (var phase in new[] { "At Setup", "At Cleanup" })
			{
				int how = Convert.ToInt32(action.Symbols.Item(phase).Value);
				foreach (var path in paths)
				{
					if (how == (int)DorveTor.Switching.Connect) Connected.Add(path); else if (how == (int)DorveTor.Switching.Disconnect) Connected.Remove(path); else continue;
					events.ReportMessage((how == (int)DorveTor.Switching.Connect ? "Connect " : "Disconnect ") + path);
				}
			}
		}

		/// <summary>
		/// Runs the action's routine through the project's .NET action domain, on an instance built
		/// there once per lifetime name and shared by the actions that give the same name.
		/// </summary>
		Dictionary<string, object> RunDotNet(EngPlan owner, EngAction action)
		{
			var def = action.Def;
			string file = owner.FindFile(def.Assembly) ?? throw new FileNotFoundException("Assembly not on the search paths", def.Assembly);
			string library = Path.GetFileNameWithoutExtension(file);
			UtaActionCall call = DotNetActionDomain.GetInstance().CreateActionCalloutHelper();
			call.LoadParentAssemblyFrom(Path.GetFullPath(file));
			call.LoadMethods(0, 0, new[] { def.Method }, def.TypeName, library);
			if (!call.HasMethod(0)) throw new MissingMethodException(def.TypeName, def.Method);
			string lifetime = Values.ToText(action.Symbols.Item("Instance Lifetime")?.Value).Split(';')[0].Trim();
			string key = file + "|" + def.TypeName + "|" + lifetime;
			if (!instances.TryGetValue(key, out var instance))
				instances[key] = instance = call.ConstructInstance(def.Constructor, def.TypeName);
			var args = new ListDictionary();
			var outs = new ListDictionary();
			foreach (var p in def.Inputs.Skip(1)) args[p.Name] = action.Symbols.Item(p.Name).Value;
			// A parameter that is both in and out keeps the value given.
			foreach (var o in def.Outputs.Where(o => o.Name != "Return Value")) { if (!args.Contains(o.Name)) args[o.Name] = null; outs[o.Name] = null; }
			var outputs = new Dictionary<string, object>();
			var run = Task.Run(() => call.ExecuteRoutine(0, instance, args, outs, library));
			while (OnWindowLoop && !run.IsCompleted) { Pump(); Thread.Sleep(10); }
			foreach (DictionaryEntry r in run.GetAwaiter().GetResult()) outputs[(string)r.Key] = r.Value;
			return outputs;
		}
	}
}
