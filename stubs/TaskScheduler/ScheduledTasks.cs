// Stand-in for the Task Scheduler library's ScheduledTasks and Task (a COM wrapper over the Windows
// task scheduler, which Mono has not). A task is a text file in a folder, named like its task:
//   line 1 the program, line 2 its arguments, line 3 the next run time, line 4 the last run time
// (times as "yyyy-MM-dd HH:mm:ss"; a missing or blank time is DateTime.MinValue, "never").
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;

namespace TaskScheduler
{
    public class ScheduledTasks
    {
        // The tasks folder: %APPDATA%/Tasks (~/.config/Tasks under Mono).
        public static readonly string Folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tasks");

        public string[] GetTaskNames()
        {
            if (!Directory.Exists(Folder)) return new string[0];
            string[] names = Directory.GetFiles(Folder);
            for (int i = 0; i < names.Length; i++) names[i] = Path.GetFileName(names[i]);
            Array.Sort(names, StringComparer.OrdinalIgnoreCase);
            return names;
        }

        public Task OpenTask(string name)
        {
            string file = Path.Combine(Folder, name);
            return File.Exists(file) ? new Task(file) : null;
        }

        public bool DeleteTask(string name)
        {
            string file = Path.Combine(Folder, name);
            if (!File.Exists(file)) return false;
            File.Delete(file);
            return true;
        }
    }

    public class Task
    {
        const string TimeFormat = "yyyy-MM-dd HH:mm:ss";
        readonly string file;
        readonly string[] lines = new string[4];

        internal Task(string file)
        {
            this.file = file;
            string[] read = File.ReadAllLines(file);
            for (int i = 0; i < lines.Length; i++) lines[i] = i < read.Length ? read[i].Trim() : "";
        }

        public string ApplicationName { get { return lines[0]; } }
        public string Parameters { get { return lines[1]; } }
        public DateTime NextRunTime { get { return ReadTime(lines[2]); } }
        public DateTime MostRecentRunTime { get { return ReadTime(lines[3]); } }

        // Starts the task's program now and records the start as its last run time.
        public void Run()
        {
            Process.Start(ApplicationName, Parameters);
            lines[3] = DateTime.Now.ToString(TimeFormat, CultureInfo.InvariantCulture);
            File.WriteAllLines(file, lines);
        }

        static DateTime ReadTime(string text)
        {
            DateTime time;
            return DateTime.TryParseExact(text, TimeFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out time) ? time : DateTime.MinValue;
        }
    }
}
